''' <summary>
''' Raise builds the error object these tests share: it throws one, adds a second routing entry and
''' a line of context, rethrows it and hands it back. The first test checks what the object carries
''' and the XML that CreateXML writes from it. The other two open frmCustomError on that object,
''' checking its icon and its button and details layout.
''' </summary>
Public Class ObjTests

    Private Shared Function Raise() As CyviLio.Obj
        Try
            Try
                ' The first three arguments become the first routing entry
                ' "RalraLor.Contract.Save", the fourth is the Message, and "Timeout" becomes the
                ' second line of ErrorText and the Description element of the XML.
                Throw New CyviLio.Obj("RalraLor", "Contract", "Save", "A fatal error has occured during the save.", "Timeout", "Contract")
            Catch ex As CyviLio.CyviLio.Obj
                ' The long name catches what is thrown under the short one.
                ex.AddRouting("MELBERIA", "BaseForm", "SaveClick")
                ' ErrorText can be written, so context is appended after the message and the
                ' "Timeout" line, each part separated by vbCr.
                ex.ErrorText &= vbCr & "RIS: ABC"
                ' A bare Throw passes on the same object, so the outer Catch receives the added
                ' routing and text.
                Throw
            End Try
        Catch ex As CyviLio.Obj
            Return ex
        End Try
        ' This is reached only if nothing was thrown; the tests rely on getting an object back.
        Return Nothing
    End Function

    <Fact>
    Public Sub RoutingAndContextTravelWithTheError()
        Dim ex As CyviLio.Obj = Raise()
        Assert.Equal("A fatal error has occured during the save.", ex.Message)
        Assert.Equal("A fatal error has occured during the save." & vbCr & "Timeout" & vbCr & "RIS: ABC", ex.ErrorText)
        ' Stack_Trace joins the routing entries with vbCrLf in the order they were added, while
        ' ErrorText uses vbCr alone.
        Assert.Equal("RalraLor.Contract.Save" & vbCrLf & "MELBERIA.BaseForm.SaveClick", ex.Stack_Trace)

        Dim file As String = IO.Path.GetTempFileName()
        Try
            ' GetTempFileName has already created an empty file at this path, which CreateXML
            ' replaces; the Finally block removes it.
            ex.CreateXML(file)
            Dim doc As XDocument = XDocument.Load(file)
            Assert.Equal("Contract", doc.Root.Element("Form").Value)
            Assert.Equal("Timeout", doc.Root.Element("Description").Value)
            Assert.Equal({"RalraLor.Contract.Save", "MELBERIA.BaseForm.SaveClick"}, doc.Root.Element("Routing").Elements("Method").Select(Function(m) m.Value).ToArray)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ErrorFormLoadsWithItsIcon()
        Using frm As New CyviLio.frmCustomError(Raise())
            Assert.NotNull(frm.Icon)
            Assert.Equal("Contract", frm.Exception.FormProducingError)
        End Using
    End Sub

    <Fact>
    Public Sub ErrorFormShowsItsButtons_AndMoreItsDetails()
        Using frm As New CyviLio.frmCustomError(Raise())
            ' Show runs the form's load, so the bounds checked below are the laid-out ones.
            frm.Show()
            Dim buttons() As Windows.Forms.Control = {frm.Controls("cmdMore"), frm.Controls("cmdSave"), frm.Controls("cmdOk")}
            ' A bottom edge between 1 and the client height means each button lies within the
            ' visible client area.
            Assert.All(buttons, Sub(b) Assert.InRange(b.Bottom, 1, frm.ClientSize.Height))
            ' buttons(0) is cmdMore; clicking it has to reveal rtbDetails.
            CType(buttons(0), Windows.Forms.Button).PerformClick()
            Dim details As Windows.Forms.Control = frm.Controls("rtbDetails")
            Assert.True(details.Visible)
            ' The details box must be at least one button tall and still fit inside the form.
            Assert.InRange(details.Height, buttons(0).Height, frm.ClientSize.Height)
            Assert.InRange(details.Bottom, 1, frm.ClientSize.Height)
        End Using
    End Sub

End Class
