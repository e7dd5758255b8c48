' Stand-in for the maker's tag structure library (MELLELIO.CabineTrack.TagStructure), which no
' registry serves. Only the members that the program calls.
'
' Zenvilix128 layout of this stand-in: a 128-bit EPC written as 32 hex digits
'   digits  1-2   header, 5A marks the Zenvilix128 layout
'   digits  3-4   id type (Zenvilix128IdType)
'   digits  5-12  unit id, 32 bits
'   digits 13-32  serial number, 80 bits
' Any other EPC does not convert. The layout is known once Zenvilix128Factory.Register has run.

Namespace MELLELIO.CabineTrack.TagStructure

    Public Enum Zenvilix128IdType
        Unknown = 0
        Cabinet = 1
        Door = 2
        Drawer = 3
    End Enum

    Public Class Zenvilix128

        Private ReadOnly Hex As String

        Public ReadOnly Property IdType As Zenvilix128IdType
        Public ReadOnly Property UnitId As Long

        Friend Sub New(hex As String)
            Me.Hex = hex
            IdType = CType(Convert.ToInt32(hex.Substring(2, 2), 16), Zenvilix128IdType)
            UnitId = Convert.ToInt64(hex.Substring(4, 8), 16)
        End Sub

        Public Function GetHexStringFull() As String
            Return Hex
        End Function

        ''' <summary>Nothing where the EPC is not of a registered layout.</summary>
        Public Shared Function TryConvertTagHexToZenvilix128(hex As String) As Zenvilix128
            hex = hex.Trim().ToUpperInvariant()
            Dim decode As Func(Of String, Zenvilix128) = Nothing
            If hex.Length <> 32 OrElse Not hex.All(AddressOf Uri.IsHexDigit) OrElse
               Not Zenvilix128Factory.Layouts.TryGetValue(hex.Substring(0, 2), decode) Then Return Nothing
            Return decode(hex)
        End Function

    End Class

    Public NotInheritable Class Zenvilix128Factory

        ''' <summary>Header → decoder of every registered layout.</summary>
        Friend Shared ReadOnly Layouts As New Dictionary(Of String, Func(Of String, Zenvilix128))

        Public Shared Sub Register()
            Layouts("5A") = Function(hex) New Zenvilix128(hex)
        End Sub

    End Class

End Namespace
