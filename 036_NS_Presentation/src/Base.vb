Imports System.Data.SqlClient
Imports System.Reflection
Imports NS_Interface

Namespace Global.NS_Presentation

    ''' <summary>
    ''' The NS client's facade. The business tier runs in-process: NS_BusinessLogic.dll is loaded
    ''' from the application folder and its NSBusinessLogic serves every call of the session.
    ''' </summary>
    Public Class Base
        Inherits LSPresentation.Base

        Private mvarBusinessService As INSBusinessLogic

        Public ReadOnly Property MyBusinessService() As INSBusinessLogic
            Get
                If mvarBusinessService Is Nothing Then
                    Dim businessLogicAssembly As [Assembly] = [Assembly].LoadFrom(NS_Utility.My.Application.Info.DirectoryPath & "\NS_BusinessLogic.dll")
                    mvarBusinessService = CType(businessLogicAssembly.CreateInstance("NS_BusinessLogic.NSBusinessLogic"), INSBusinessLogic)
                End If
                Return mvarBusinessService
            End Get
        End Property

        Protected Overrides ReadOnly Property BusinessService() As LSInterface.IBusinessLogic
            Get
                Return MyBusinessService
            End Get
        End Property

        Public Sub SaveDataSet(ByVal ds As DataSet)
            MyBusinessService.SaveDataSet(ds)
        End Sub

        ''' <summary>
        ''' Returns -1 when the command fails; the failure is added to Errors.
        ''' </summary>
        Public Function RunStoredProcedure(ByVal command As SqlCommand) As Integer
            Try
                Return MyBusinessService.RunStoredProcedure(command)
            Catch ex As Exception
                TelmeNo.Errors.Utility.WriteError(Errors, "NS_Presentation.Base", "RunStoredProcedure", ex.Message, 0)
                Return -1
            End Try
        End Function
    End Class

End Namespace
