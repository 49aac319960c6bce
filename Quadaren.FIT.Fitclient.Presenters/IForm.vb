''' <summary>
''' Exposes a form's main panel and tool strip to code that holds only the view contract.
''' </summary>
Public Interface IForm
    Function GetMainPanel() As Panel
    Function GetToolstrip() As ToolStrip
End Interface
