Imports System.Drawing.Imaging
''' <summary>
''' Puts an enhanced metafile on the clipboard, through Windows Forms.
''' </summary>
Friend Class ClipboardMetafileHelper
    Public Shared Sub PutEnhMetafileOnClipboard(ByVal hWnd As IntPtr, ByVal mf As Metafile)
        Clipboard.SetDataObject(New DataObject(DataFormats.EnhancedMetafile, mf), True)
    End Sub
End Class
