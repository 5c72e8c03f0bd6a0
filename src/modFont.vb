Option Compare Text

Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Drawing

Module modFont
    ''' <summary>
    ''' One collection is shared by every caller. Each loader replaces it with a new collection that
    ''' holds only its own font. The font memory the loaders allocate is never freed, because the
    ''' collection keeps reading it.
    ''' </summary>
    Private _pfc As PrivateFontCollection = Nothing


    ''' <summary>
    ''' The first call loads the EAN-13 font and later calls reuse the cached collection. Each call
    ''' creates a new Font, which the caller owns and should dispose.
    ''' </summary>
    Public ReadOnly Property GetInstance(Size As Single, style As FontStyle) As Global.System.Drawing.Font
        Get
            If _pfc Is Nothing Then
                LoadFontEAN13()
            End If

            Dim result As Font = New Font(_pfc.Families(0), Size, style)

            Return result
        End Get
    End Property

    Private Sub LoadFont()
        'Name "ID-LCD Reader"

        Try
            'THIS IS 7 SEGMENT FONT

            _pfc = New PrivateFontCollection()

            Dim fontMemPointer As IntPtr = Marshal.AllocCoTaskMem(My.Resources.digital_7.Length)
            Marshal.Copy(My.Resources.digital_7, 0, fontMemPointer, My.Resources.digital_7.Length)
            _pfc.AddMemoryFont(fontMemPointer, My.Resources.digital_7.Length)

        Catch fex As Exception

        End Try

    End Sub

    Private Sub LoadFontEAN13()

        Try
            _pfc = New PrivateFontCollection()

            ' AddMemoryFont takes a pointer, so the resource bytes are first copied into unmanaged
            ' memory.
            Dim fontMemPointer As IntPtr = Marshal.AllocCoTaskMem(My.Resources.EAN_13.Length)
            Marshal.Copy(My.Resources.EAN_13, 0, fontMemPointer, My.Resources.EAN_13.Length)
            _pfc.AddMemoryFont(fontMemPointer, My.Resources.EAN_13.Length)

        Catch fex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' font is a resource name, and that resource must be a byte array for Length and Marshal.Copy
    ''' to work.
    ''' </summary>
    Private Sub LoadFontResource(font As String)

        Try
            _pfc = New PrivateFontCollection()


            Dim fontMemPointer As IntPtr = Marshal.AllocCoTaskMem(My.Resources.ResourceManager.GetObject(font).Length)
            Marshal.Copy(My.Resources.ResourceManager.GetObject(font), 0, fontMemPointer, My.Resources.ResourceManager.GetObject(font).Length)
            _pfc.AddMemoryFont(fontMemPointer, My.Resources.ResourceManager.GetObject(font).Length)

        Catch fex As Exception

        End Try


    End Sub
End Module
