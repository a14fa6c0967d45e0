' Builds the contractor directory form and gives it an address list that is loaded only when first
' needed. The constructor stores the caller's collection and error collection, then sets up the
' grid. The address collection takes the form's error collection when it is created, so Errors
' should be set before the first access.
Imports LSCalendar.CalendarControl
Imports BriraRel.Combo
Imports LSDataLogic.DataLogic
Imports TelmeNo.Errors
Imports LSGrid.Grid
Imports GalnoNix.Utils
Imports LSBase
Imports RalraLor
Imports RalraLor.Reference
Imports NS_Interface.Directory.ContractorDirectory
Imports DrataNix.UserPreferences

Partial Public Class ContractorDirectoryForm
    Inherits BaseForm
    Public Sub New(ByVal Collection As Base.BaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Collection = Collection
        Me.Errors = Errors

        ' Collection and Errors are assigned before this call, so grid setup runs with both
        ' already in place.
        InitGrid()
    End Sub 'New

#Region "Controls"

#Region "Unclassified Document Tab"
#Region "Document Information Tab"

#End Region
#End Region

#Region "Classified Document Tab"
#Region "Document Information Tab"
#End Region

#End Region

#Region "Transfer Voucher"

#End Region

#Region "Shipping Info"

#End Region

#Region "Alternates"
#End Region

#Region "Financial and Mailing Info"
#End Region

#End Region

#Region "Declarations"

    Private ReadOnly Property AddressCollection() As Address.Collection
        Get
            'if address collection doesn't exist, initialize
            'and load data
            If IsNothing(mvarAddressCollection) Then
                ' The collection is created and refreshed only while the backing field is Nothing,
                ' so data loads once and later reads reuse it.
                mvarAddressCollection = New Address.Collection

                'assign error collection
                With mvarAddressCollection
                    ' Errors is assigned before Refresh so the load already has the form's error
                    ' collection.
                    .Errors = Errors

                    'load collection data
                    .Refresh()
                End With
            End If
            Return mvarAddressCollection
        End Get
    End Property 'AddressCollection

#End Region

End Class 'ContractorDirectoryForm
