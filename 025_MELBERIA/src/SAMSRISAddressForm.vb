''' <summary>
''' The SAMS RIS address editor (SAMSRISADDRESS): the reference-data grid of BaseForm over the
''' SAMSRISAddress rows (the addresses printed on the SAMS forms), loaded, validated
''' (ValidateSAMSRISAddress) and saved as BaseForm does, under its own title and help keyword.
''' </summary>
Public Class SAMSRISAddressForm
    Inherits BaseForm

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Collection As RalraLor.SAMSRISAddress.Collection, ByVal Errors As TelmeNo.Errors.Collection)
        MyBase.New(Collection, Errors)
    End Sub

    Protected Overrides Sub InitGrid()
        MyBase.InitGrid()
        ' BaseForm titles the window from the collection's name; the title is also the help keyword.
        Me.Text = "SAMS RIS Address"
    End Sub

End Class
