' Builds web addresses of per-verse MP3 recitations and looks up reciter display names. AudioURL
' joins three parts. The first is the base address read from application settings. The second is
' the reciter's folder, which ReciterDirectory picks by matching the Reciter value against the
' fixed strings in the private ReciterDirectories structure. The third is a file name built from
' the zero-padded chapter and verse numbers. The class keeps no changing state: the base address
' is read once and the folder names are constants. ReciterName is a separate lookup that passes
' the reciter's number as text to Globals.Lang_Reciters. Unlike the other members it is an
' instance method.
Namespace KoranProcessor
Public Class Audio

    ''' <summary>
    ''' Read from settings once, when the class is first used. AudioURL puts the folder name
    ''' straight after it with no separator, so the setting itself has to end with a path separator.
    ''' </summary>
    Private Shared _PublicURL As String = My.Settings.AudioUrl
    Public Shared ReadOnly Property PublicURL As String
        Get
            Return _PublicURL
        End Get
    End Property

    ''' <summary>
    ''' Shared instance of the structure. Its properties only return constant strings, so nothing in
    ''' it ever changes.
    ''' </summary>
    Private Shared RDirectory As New ReciterDirectories


    ''' <summary>
    ''' Maps each of the 23 Reciter members to its folder name. Any other value, including 0 and
    ''' numbers cast from outside the enum, falls to Case Else and throws instead of returning an
    ''' empty folder.
    ''' </summary>
    Public Shared ReadOnly Property ReciterDirectory(reciter As Reciter) As String
        Get
            Dim directory As String = ""
            ' Every member has its own case here, so a new Reciter member needs a case and a
            ' matching ReciterDirectories property, or it will throw.
            Select Case reciter
                Case Reciter.Ghamadi
                    directory = RDirectory.Ghamadi
                Case Reciter.Neana
                    directory = RDirectory.AhmedNeana
                Case Reciter.Minshawi
                    directory = RDirectory.AlMinshawi
                Case Reciter.Ajmi
                    directory = RDirectory.AlAjmi
                Case Reciter.Ayyoub
                    directory = RDirectory.MuhammadAyyoub
                Case Reciter.Afasy
                    directory = RDirectory.AlAfasy
                Case Reciter.Tablawi
                    directory = RDirectory.AlTablawi
                Case Reciter.Muaiqly
                    directory = RDirectory.AlMuaiqly
                Case Reciter.Jaber
                    directory = RDirectory.AliJaber
                Case Reciter.Sudais
                    directory = RDirectory.AlSudais
                Case Reciter.Shuraim
                    directory = RDirectory.AlShuraim
                Case Reciter.Jibril
                    directory = RDirectory.MuhammadJibreel
                Case Reciter.Bukhatir
                    directory = RDirectory.Bukhatir
                Case Reciter.Shatree
                    directory = RDirectory.AlShatree
                Case Reciter.Abdulsamad
                    directory = RDirectory.AbdulSamad
                Case Reciter.Juhany
                    directory = RDirectory.AlJuhany
                Case Reciter.Parhizgar
                    directory = RDirectory.SheikhParhizgar
                Case Reciter.Hussary
                    directory = RDirectory.Husary
                Case Reciter.Qahtanee
                    directory = RDirectory.AlQahtanee
                Case Reciter.Dussary
                    directory = RDirectory.AlDussary
                Case Reciter.Basfar
                    directory = RDirectory.AbdullahBasfar
                Case Reciter.Matroud
                    directory = RDirectory.AlMatroud
                Case Reciter.Banna
                    directory = RDirectory.AlBanna
                Case Else
                    Throw New ArgumentOutOfRangeException("Reciter not available.")
            End Select
            Return directory
        End Get
    End Property

    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 matches no member and ReciterDirectory rejects
    ''' it. The members run from Ghamadi = 1 to Banna = 23.
    ''' </summary>
    Public Enum Reciter
        Ghamadi = 1
        Neana
        Minshawi
        Ajmi
        Ayyoub
        Afasy
        Tablawi
        Muaiqly
        Jaber
        Sudais
        Shuraim
        Jibril
        Bukhatir
        Shatree
        Abdulsamad
        Juhany
        Parhizgar
        Hussary
        Qahtanee
        Dussary
        Basfar
        Matroud
        Banna
    End Enum

    ''' <summary>
    ''' The key is the number's decimal text, for example Afasy (6) gives "6". Callers pass a plain
    ''' Integer, so it is not checked against the enum here.
    ''' </summary>
    Public Function ReciterName(reciter As Integer, lang As String) As String
        Return Globals.Lang_Reciters(reciter.ToString(), lang)
    End Function

    ''' <summary>
    ''' Each property returns the folder name for one reciter. The text is used exactly as written
    ''' in the URL, so its case and punctuation must match the server's folder.
    ''' </summary>
    Private Structure ReciterDirectories
        ReadOnly Property AbdulSamad As String
            Get
                Return "AbdulSamad_64kbps_QuranExplorer.Com"
            End Get
        End Property

        ReadOnly Property AlSudais As String
            Get
                Return "Abdurrahmaan_As-Sudais_64kbps"
            End Get
        End Property

        ReadOnly Property AlShatree As String
            Get
                Return "Abu_Bakr_Ash-Shaatree_64kbps"
            End Get
        End Property

        ReadOnly Property AlAfasy As String
            Get
                Return "Alafasy_64kbps"
            End Get
        End Property

        ReadOnly Property Ghamadi As String
            Get
                Return "Ghamadi_40kbps"
            End Get
        End Property

        ReadOnly Property Husary As String
            Get
                Return "Husary_64kbps"
            End Get
        End Property

        ReadOnly Property MuhammadJibreel As String
            Get
                Return "Muhammad_Jibreel_64kbps"
            End Get
        End Property

        ReadOnly Property Bukhatir As String
            Get
                Return "Salaah_AbdulRahman_Bukhatir_128kbps"
            End Get
        End Property

        ReadOnly Property AlShuraim As String
            Get
                Return "Saood_ash-Shuraym_64kbps"
            End Get
        End Property

        ReadOnly Property AlDussary As String
            Get
                Return "Yasser_Ad-Dussary_128kbps"
            End Get
        End Property

        ReadOnly Property AlAjmi As String
            Get
                Return "Ahmed_ibn_Ali_al-Ajamy_64kbps_QuranExplorer.Com"
            End Get
        End Property

        ReadOnly Property AliJaber As String
            Get
                Return "Ali_Jaber_64kbps"
            End Get
        End Property

        ReadOnly Property AlJuhany As String
            Get
                Return "Abdullaah_3awwaad_Al-Juhaynee_128kbps"
            End Get
        End Property

        ReadOnly Property AbdullahBasfar As String
            Get
                Return "Abdullah_Basfar_32kbps"
            End Get
        End Property

        ReadOnly Property AlMatroud As String
            Get
                Return "Abdullah_Matroud_128kbps"
            End Get
        End Property

        ReadOnly Property AhmedNeana As String
            Get
                Return "Ahmed_Neana_128kbps"
            End Get
        End Property

        ReadOnly Property AlQahtanee As String
            Get
                Return "Khaalid_Abdullaah_al-Qahtaanee_192kbps"
            End Get
        End Property

        ReadOnly Property AlMuaiqly As String
            Get
                Return "Maher_AlMuaiqly_64kbps"
            End Get
        End Property

        ReadOnly Property AlBanna As String
            Get
                Return "mahmoud_ali_al_banna_32kbps"
            End Get
        End Property

        ReadOnly Property AlMinshawi As String
            Get
                Return "Minshawy_Mujawwad_64kbps"
            End Get
        End Property

        ReadOnly Property AlTablawi As String
            Get
                Return "Mohammad_al_Tablaway_64kbps"
            End Get
        End Property

        ReadOnly Property MuhammadAyyoub As String
            Get
                Return "Muhammad_Ayyoub_64kbps"
            End Get
        End Property

        ReadOnly Property SheikhParhizgar As String
            Get
                Return "Parhizgar_48kbps"
            End Get
        End Property

    End Structure

    ''' <summary>
    ''' The reciter is checked first: ReciterDirectory throws for an unmapped value before any
    ''' string is built. For chapter 2, verse 255 and Afasy, the result is PublicURL &amp;
    ''' "Alafasy_64kbps/002255.mp3".
    ''' </summary>
    Public Shared Function AudioURL(chapter As Integer, verse As Integer, reciter As Reciter) As String
        Dim directory As String = ReciterDirectory(reciter)
        Return PublicURL & directory & "/" & FileName(chapter, verse, reciter)
    End Function

    ''' <summary>
    ''' "D3" pads each number to at least three digits, so chapter 1, verse 7 gives "001007.mp3".
    ''' Values above 999 produce longer parts and the name stops being fixed width. Only the chapter
    ''' and verse shape the result.
    ''' </summary>
    Public Shared Function FileName(chapter As Integer, verse As Integer, reciter As Reciter) As String
        Return chapter.ToString("D3") & verse.ToString("D3") & ".mp3"
    End Function
End Class
End Namespace
