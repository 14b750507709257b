''' <summary>
''' The start-up picture sent by WritePicture: 2048 bytes, one 2 KB flash page. The art is
''' missing, so this is a blank placeholder.
''' </summary>
Module PicDefine
    Public PicData(15, 127) As Byte
End Module
