Module Module1

    ''' <summary>
    ''' AI numbers that the presets of formCharaEdit put into the AI box.
    ''' </summary>
    Public Enum EN定型
        歩行系 = 1
        飛行系 = 2
        アイテム = 3
    End Enum

    ''' <summary>
    ''' Returns a deep copy of obj through binary serialization, so T has to be Serializable.
    ''' An Image inside is copied as well.
    ''' </summary>
    Public Function ObjCopy(Of T)(obj As T) As T
        Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim ms As New System.IO.MemoryStream
        bf.Serialize(ms, obj)
        ms.Position = 0
        ObjCopy = bf.Deserialize(ms)
        ms.Close()
    End Function
End Module
