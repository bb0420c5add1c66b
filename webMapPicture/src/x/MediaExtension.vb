' Returns the first author entry in a JPEG file's metadata using the WPF decoder, reading only the
' first frame.
Imports System.Text
Imports System.IO
Imports System.Windows
Imports System.Windows.Media.Imaging

Namespace x
Public MustInherit Class MediaExtension

	Public Shared Function GetIPTC(Filename As String) As String
		'IPTC-Daten auslesen
		Dim fs As FileStream = New FileStream(Filename, FileMode.Open)
		Try
		Dim decoder As JpegBitmapDecoder = New JpegBitmapDecoder(fs, BitmapCreateOptions.None, BitmapCacheOption.None)
		Dim frame As BitmapFrame = decoder.Frames(0)
		Dim metadata As BitmapMetadata = CType(frame.Metadata, BitmapMetadata)
		If metadata IsNot Nothing Then
			Return metadata.Author(0)
		End If
		Finally
			' Runs after the return or any decoder exception, so the file is released.
			fs.Close()
		End Try
	End Function

End Class
End Namespace
