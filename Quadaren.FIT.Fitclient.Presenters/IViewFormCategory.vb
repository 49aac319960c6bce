' Child view contract that holds two nested editors, one for a Category and one for a SubCategory,
' each with its own create, close and get calls.
Imports Quadaren.FIT.Fitclient.Business.DataHolders

Public Interface IViewFormCategory
    Inherits IChildView

    Sub CloseCategoryEditor()
    Sub CreateCategoryEditor(ByVal category As Category)
    Function GetCategoryEditor() As IViewFormCategoryEditor

    Sub CloseSubCategoryEditor()
    Sub CreateSubCategoryEditor(ByVal subCategory As SubCategory)
    Function GetSubCategoryEditor() As IViewFormSubCategoryEditor

End Interface
