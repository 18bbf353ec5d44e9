' Program-wide settings grouped into classes of Shared fields, so each value exists once and every
' part of the program reads and writes it without creating an instance. Apart from one property,
' the fields are plain storage with no validation, and nothing in these classes loads or saves
' them. The exception is Tipps.SHIFT_OnlyVideo, whose setter also writes the new value to the INI.
' Udrec stores its numbers as Short, while Panel_Udrec exposes the same settings as Integer, so
' moving values between the two involves a conversion.
Option Explicit On

Imports System

Namespace Settings

    Public Class Output
        Public Shared Type As Muxxi.Data.ProjectType
        Public Shared Folder As String
        Public Shared AutoSubfolder As Boolean
    End Class

    Public Class Temp
        Public Shared Use As Boolean
        Public Shared Folder As String
        Public Shared DeleteES As Boolean
        Public Shared DeleteMPG As Boolean
        Public Shared DeleteDVD As Boolean
    End Class

    Public Class DVD
        '--------- DVD ----------
        Public Shared FilmLength As Short
        Public Shared ChapterLength As Short
        Public Shared KeepDVDStructure As Boolean
        Public Shared SaveEPGinOutput As Boolean
        Public Shared UseDVDauthor_0_6_10 As Boolean
    End Class

    Public Class DVDMenu
        '--------- Background ---------
        Public Shared Background As String
        Public Shared BackgroundColor As System.Drawing.Color
        '--------- Buttons ---------
        Public Shared TitleColor As System.Drawing.Color
        Public Shared ButtonColor As System.Drawing.Color
        Public Shared NormalColor As System.Drawing.Color
        Public Shared HighlightColor As System.Drawing.Color
        Public Shared SelectColor As System.Drawing.Color
        '--------- Text ---------
        Public Shared ShowDVDTitle As Boolean
        Public Shared PauseAfterTitle As Short
        Public Shared FontArt As String
        Public Shared FontSize As Single
        Public Shared FontStyle As System.Drawing.FontStyle
        Public Shared xTitle As Short
        Public Shared yTitle As Short
        Public Shared xTitleR As Short
        Public Shared xMovieR As Short
        Public Shared FontArtMovie As String
        Public Shared FontSizeMovie As Single
        Public Shared FontStyleMovie As System.Drawing.FontStyle
        Public Shared xMovie As Short
        Public Shared yMovie As Short
        Public Shared MovieDistance As Short
        Public Shared ButtonHeight As Byte
        Public Shared ButtonLayout As String
        ''' <summary>
        ''' CheckState permits a third, indeterminate value beyond checked and unchecked, unlike the
        ''' Boolean AlignMovies below.
        ''' </summary>
        Public Shared CenterTitle As System.Windows.Forms.CheckState
        Public Shared CenterMovie As System.Windows.Forms.CheckState
        Public Shared AlignMovies As Boolean
        '--------- Preview ---------
        Public Shared ShowButtonsOnPreview As Boolean
    End Class

    Public Class Udrec
        Public Shared RewriteGTC As Boolean
        Public Shared GenerateIDD As Boolean
        Public Shared UseMinSyncCount As Boolean
        Public Shared MinSyncCount As Short
        Public Shared VSplit As Short
        Public Shared ASplit As Short
    End Class

    Public Class Automatical
        ''' <summary>
        ''' Starts as False until some other code turns the automatic mode on.
        ''' </summary>
        Public Shared Modus As Boolean = False

        ''' <summary>
        ''' Because each value is a distinct power of two, they combine bitwise; for example,
        ''' Standard Or AC3 gives 5, meaning both are set.
        ''' </summary>
        <Flags()> Public Enum Recorded
            None = 0
            Standard = 1
            Original = 2
            AC3 = 4
        End Enum
        ''' <summary>
        ''' With no initializer this starts as None (0), meaning no audio kind is selected.
        ''' </summary>
        Public Shared ProcessAudio As Recorded
        Public Shared ReplaceMP2 As Boolean
    End Class

    Public Class LOG
#Region "Log Enums"
        ''' <summary>
        ''' Without explicit values the members number 0, 1 and 2, so the uninitialized Folder field
        ''' below defaults to Output.
        ''' </summary>
        Public Enum SaveIn As Integer
            Output
            Input
            Temp
        End Enum
#End Region
        Public Shared SaveAndCloseLOG As Boolean
        Public Shared MinimizeLOG As Boolean
        Public Shared Folder As SaveIn
    End Class

    Public Class Tipps
        ''' <summary>
        ''' Only the property below assigns this field, so a change made through it is always
        ''' followed by an INI write.
        ''' </summary>
        Private Shared _shift_onlyvideo As Boolean

        Public Shared Property SHIFT_OnlyVideo() As Boolean
            Get
                Return _shift_onlyvideo
            End Get
            Set(ByVal Value As Boolean)
                _shift_onlyvideo = Value
                ' Writes under the Tipps section with the key "SHIFT for OnlyVideo" on every
                ' assignment, even when the value is unchanged.
                INI.Write("Tipps", "SHIFT for OnlyVideo", Value)
            End Set
        End Property

    End Class

    Public Class Programm
        ''' <summary>
        ''' Evaluated once when the class is first used, producing the application's product name as
        ''' a string.
        ''' </summary>
        Public Shared Name As String = String.Format("{0}", System.Windows.Forms.Application.ProductName)
        ''' <summary>
        ''' Application.StartupPath has no trailing separator, so a backslash is added before the
        ''' file name to place Projects.xml in the startup folder.
        ''' </summary>
        Public Shared XMLBatchFile As String = System.Windows.Forms.Application.StartupPath & "\Projects.xml"
    End Class

End Namespace
