Partial Public Class Utilities

    ''' <summary>
    ''' Layout of the XML written by the processors; the value is the requested version number
    ''' (the VERSION attribute of the root from version 2 on).
    ''' </summary>
    Enum XmlVersion
        Version1 = 1
        Version2 = 2
    End Enum

End Class
