' Shows a collection's records in a grid with lookup drop-downs. The two-argument constructor
' stores the collection and error list, then calls InitGrid, which refreshes the collection,
' titles the form from its object name, sets the grid and form names (prefixed "Audit_" when the
' collection's audit flag is set), and adds drop-downs for coded columns.
Imports LSBase
Imports LSDataLogic
Imports TelmeNo.Errors
Imports LSInterface
Imports RalraLor.TeltaLia
Imports NS_IAEA.IAEABase
Imports NS_Utility.Utility

Public Partial Class RISForm
    Inherits BaseForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(Collection As ObvoTix.Base.BaseCollection, Errors As TelmeNo.Errors.Collection)
        ' Runs InitializeComponent first so Grid exists before InitGrid uses it.
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        ' Must follow both assignments, since InitGrid reads Collection and Errors.
        InitGrid()
    End Sub

    Protected Overrides Sub InitGrid()

        ' For ObjectName "Lib.RIS.Collection": Replace gives "Lib.RIS", the first dot is at index
        ' 3, and Substring(4) yields "RIS"; with no dot, IndexOf is -1 and the whole string is
        ' kept.
        Dim CollectionName As String = Collection.ObjectName.Replace(".Collection", "").Substring(Collection.ObjectName.IndexOf(".") + 1)
        Dim _TableName As String = Collection.TableName
        With Collection
            ' Errors is assigned before Refresh so Refresh runs with this form's error collection.
            .Errors = Me.Errors
            .Refresh()
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1)
        End With
        With Grid
            .MyCollection = Collection
            .Errors = Me.Errors
            ' Throws InvalidCastException unless Collection is an
            ' TeltaLia.Collection.
            If CType(Collection, RalraLor.TeltaLia.Collection).AUDIT_FLAG Then
                .GridName = "Audit_" & .MyCollection.TableName
                .FormName = "Audit_" & CollectionName
            Else
                .GridName = .MyCollection.TableName
                .FormName = CollectionName
            End If
            ' GridName and FormName are set before this call.
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("StateCode", False, "IDCode,Description")
            .MakeDropDown("ClassificationLevelTransaction", False, "IDCode,Description")
            .MakeDropDown("ClassificationLevelInventory", False, "IDCode,Description")
            .MakeDropDown("ClassificationLevelMaterialBalance", False, "IDCode,Description")
            .MakeDropDown("StatusTransaction", False, "IDCode,Description")
            .MakeDropDown("StatusInventory", False, "IDCode,Description")
            .MakeDropDown("OperationType", False, "IDCode,Description")
            .MakeDropDown("Category", False, "IDCode,Description")
            .MakeDropDown("RISType", False, "IDCode,Description")
            .MakeDropDown("IAEACountry", False, "IDCode,Description")
            .MakeDropDown("Country", False, "IDCode,Description")
            ' Unlike the other drop-downs, this one uses FieldOfficeID and FieldOfficeName as its
            ' columns.
            .MakeDropDown("XAssociatedFieldOffice", False, "FieldOfficeID,FieldOfficeName")
        End With
    End Sub
End Class
