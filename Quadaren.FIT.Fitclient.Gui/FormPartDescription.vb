''' <summary>
''' Hosts the form-description screen and wires it to its presenter. The constructor fills a keyed
''' set of child views (an overview and an editor) and hands that set, with this form, to
''' PresenterFormPartDescription. The presenter then reaches the form's panels, toolstrip and
''' caption through the IChildView members, and drives the editor through the create, get and close
''' methods. The form keeps one current editor reference, which those three methods replace, return
''' or clear.
''' </summary>
Public Class FormPartDescription
    Implements Fitclient.Presenters.IViewFormPartDescription

    Private m_Presenter As Fitclient.Presenters.PresenterFormPartDescription
    Private m_FormPartDescriptionOverview As FormPartDescriptionOverview
    Private m_FormPartDescriptionEditor As FormPartDescriptionEditor
    Private m_ChildViews As IDictionary(Of String, Fitclient.Presenters.IChildView)
    Private Const SCREEN_NAME As String = "Form Description"

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' The dictionary must hold both entries before the presenter is built, because the
        ' presenter receives it at construction.
        ChildViews = New Dictionary(Of String, Fitclient.Presenters.IChildView)
        ChildViews.Add("PartDescriptionOverview", New FormPartDescriptionOverview())
        ' Stores the editor reference as it stands now, which is Nothing since no editor has been
        ' created yet. Later assignments through CreatePartDescriptionEditor do not update this
        ' entry.
        ChildViews.Add("PartDescriptionEditor", PartDescriptionEditor)

        Presenter = New Fitclient.Presenters.PresenterFormPartDescription(Me, ChildViews)
    End Sub

    Private Property Presenter() As Fitclient.Presenters.PresenterFormPartDescription
        Get
            Return m_Presenter
        End Get
        Set(ByVal Value As Fitclient.Presenters.PresenterFormPartDescription)
            m_Presenter = Value
        End Set
    End Property

    Private Property ChildViews() As IDictionary(Of String, Fitclient.Presenters.IChildView)
        Get
            Return m_ChildViews
        End Get
        Set(ByVal Value As IDictionary(Of String, Fitclient.Presenters.IChildView))
            m_ChildViews = Value
        End Set
    End Property

    Private Property PartDescriptionEditor() As FormPartDescriptionEditor
        Get
            Return m_FormPartDescriptionEditor
        End Get
        Set(ByVal Value As FormPartDescriptionEditor)
            m_FormPartDescriptionEditor = Value
        End Set
    End Property

    ''' <summary>
    ''' The IChildView members give the presenter this form's own panels, toolstrip and fixed
    ''' caption.
    ''' </summary>
    Public Function GetChildPanel() As System.Windows.Forms.Panel Implements Fitclient.Presenters.IChildView.GetChildPanel
        Return PanelChild
    End Function

    Public Function GetMainPanel() As System.Windows.Forms.Panel Implements Fitclient.Presenters.IChildView.GetMainPanel
        Return PanelMain
    End Function

    Public Function GetText() As String Implements Fitclient.Presenters.IChildView.GetText
        Return SCREEN_NAME
    End Function

    Public Function GetToolstrip() As System.Windows.Forms.ToolStrip Implements Fitclient.Presenters.IChildView.GetToolstrip
        Return ToolStripMain
    End Function

    Public Sub ShowChild() Implements Fitclient.Presenters.IChildView.ShowChild
        Show()
    End Sub

    ''' <summary>
    ''' Switches the form between a top-level window and an embeddable control, so it can be placed
    ''' inside another panel.
    ''' </summary>
    Public Sub UpdateTopLevel(ByVal value As Boolean) Implements Fitclient.Presenters.IChildView.UpdateTopLevel
        SetTopLevel(value)
    End Sub

    ''' <summary>
    ''' Only drops the reference to the editor and does not close or dispose it. After this,
    ''' GetPartDescriptionEditor returns Nothing until another editor is created.
    ''' </summary>
    Public Sub ClosePartDescriptionEditor() Implements Fitclient.Presenters.IViewFormPartDescription.ClosePartDescriptionEditor
        PartDescriptionEditor = Nothing
    End Sub

    Public Sub CreatePartDescriptionEditor(ByVal formDescription As Business.DataHolders.FormDescription) _
        Implements Fitclient.Presenters.IViewFormPartDescription.CreatePartDescriptionEditor

        ' A supplied description opens an editor preloaded with it. Nothing opens a blank editor.
        If formDescription IsNot Nothing Then
            PartDescriptionEditor = New FormPartDescriptionEditor(formDescription)
        Else
            PartDescriptionEditor = New FormPartDescriptionEditor()
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing if no editor has been created yet or if the last one was closed.
    ''' </summary>
    Public Function GetPartDescriptionEditor() As Fitclient.Presenters.IViewFormPartDescriptionEditor _
        Implements Fitclient.Presenters.IViewFormPartDescription.GetPartDescriptionEditor

        Return PartDescriptionEditor
    End Function
End Class
