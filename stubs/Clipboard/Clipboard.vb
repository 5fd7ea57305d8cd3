' Stand-in (stubs/), not part of the add-in: Mono 6.8's X11 clipboard drops pictures (an image set under
' DataFormats.Bitmap comes back as Nothing from Clipboard.GetImage), while custom formats such as the type name
' "System.Drawing.Bitmap" do come back. This class is compiled into the add-in and into the host stand-in, where,
' being Friend and in the framework's namespace, it takes the place of System.Windows.Forms.Clipboard for every
' call, qualified or not. It keeps pictures also under "System.Drawing.Bitmap" and reads them from there; every
' other call is handed on to the framework's Clipboard.
Namespace Global.System.Windows.Forms

    Friend NotInheritable Class Clipboard

        Private Const IMAGE_FORMAT As String = "System.Drawing.Bitmap"
        Private Shared ReadOnly s_typFramework As Type = GetType(DataObject).Assembly.GetType("System.Windows.Forms.Clipboard")

        Private Sub New()
        End Sub

        Private Shared Function HandOn(ByVal sMember As String, ByVal ParamArray aryArgs As Object()) As Object
            Return s_typFramework.InvokeMember(sMember, Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, aryArgs)
        End Function

        ''' <summary>Hands the data on; a picture under DataFormats.Bitmap is kept under the type name as well.</summary>
        Public Shared Sub SetDataObject(ByVal data As Object, ByVal copy As Boolean)
            Dim dob As IDataObject = TryCast(data, IDataObject)
            If dob IsNot Nothing AndAlso dob.GetDataPresent(DataFormats.Bitmap, False) AndAlso Not dob.GetDataPresent(IMAGE_FORMAT, False) Then
                dob.SetData(IMAGE_FORMAT, False, New Drawing.Bitmap(CType(dob.GetData(DataFormats.Bitmap, False), Drawing.Image)))
            End If
            HandOn("SetDataObject", data, copy)
        End Sub

        Public Shared Function GetImage() As Drawing.Image
            Dim dob As IDataObject = GetDataObject()
            If dob IsNot Nothing AndAlso dob.GetDataPresent(IMAGE_FORMAT, False) Then Return CType(dob.GetData(IMAGE_FORMAT, False), Drawing.Image)
            Return CType(HandOn("GetImage"), Drawing.Image)
        End Function

        Public Shared Function ContainsImage() As Boolean
            Dim dob As IDataObject = GetDataObject()
            Return (dob IsNot Nothing AndAlso dob.GetDataPresent(IMAGE_FORMAT, False)) OrElse CBool(HandOn("ContainsImage"))
        End Function

        Public Shared Function GetDataObject() As IDataObject
            Return CType(HandOn("GetDataObject"), IDataObject)
        End Function

        Public Shared Function GetData(ByVal format As String) As Object
            Return HandOn("GetData", format)
        End Function

        Public Shared Function ContainsData(ByVal format As String) As Boolean
            Return CBool(HandOn("ContainsData", format))
        End Function

        Public Shared Sub SetText(ByVal text As String)
            HandOn("SetText", text)
        End Sub

        Public Shared Sub Clear()
            HandOn("Clear")
        End Sub

    End Class

End Namespace
