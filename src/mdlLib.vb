Public Module mdlLib
  ''' <summary>
  ''' Reaches the image folder: 0 when it can be reached, 53 (network path not found) when not.
  ''' </summary>
  Public Function ConnectSrv(strPath As String, strUser As String, strPassword As String) As Integer
    Return If(IO.Directory.Exists(strPath), 0, 53)
  End Function
End Module
