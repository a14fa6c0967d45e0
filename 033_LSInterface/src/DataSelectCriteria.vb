''' <summary>
''' The search criteria DataLogic.FindMatches hands to Get_DataSelectItem. Text criteria start
''' empty, which the data tier sends as NULL.
''' </summary>
<Serializable()> _
Public Class DataSelectCriteria
    ''' <summary>
    ''' Text fields start as "" rather than Nothing, numeric fields as 0, booleans as False and
    ''' ActivityDate as Date.MinValue. Serializable lets an instance be passed by value across a
    ''' remoting boundary.
    ''' </summary>
    Public RIS As String = ""
    Public ActivityDate As Date
    Public OperationName As String = ""
    Public AccountPeriodID As Integer
    Public ContainerMaterialBoth As String = ""
    Public CanSelectItemInContainer As Boolean
    Public CanSelectItemOnShipment As Boolean
    Public BatchName As String = ""
    Public ItemName As String = ""
    Public SerialNumber As String = ""
    Public PartNumber As String = ""
    Public Suffix As String = ""
    Public Comment As String = ""
    Public TIDName As String = ""
    Public XacID As Integer
    Public LocationFullPath As String = ""
    Public SubMBA As String = ""
    Public MBA As String = ""
    Public SMT As String = ""
    Public DMT As String = ""
    Public Project As String = ""
    Public IDCID As Integer
    Public ContainerTypeID As Integer
    Public LocalOwner As String = ""
    Public SelectableOnly As Boolean
    Public ResultTableName As String = ""
    ''' <summary>
    ''' Read from GalnoNix.Utility.USERNAME each time an instance is built, so a caller need not set
    ''' it.
    ''' </summary>
    Public UserName As String = GalnoNix.Utility.USERNAME
End Class
