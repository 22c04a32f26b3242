Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Reflection

''' <summary>
''' The folders and files of the collection, the version strings and small helpers that the
''' program calls. Every folder path ends with a separator, so callers append names to it.
''' </summary>
Partial Public Class PublicFcts

    Private Const PRODUCTNAME As String = "CollectionXT"
    ''' <summary>Overrides the data folder's root (tests only).</summary>
    Private Const DATAROOTVARIABLE As String = "COLLECTIONXT_DATA_ROOT"

    ''' <summary>
    ''' Set by the program at start to translate a resource key (an enum name). Unset, the key
    ''' itself is the text.
    ''' </summary>
    Public Shared Property Localize As Func(Of String, String)

    ''' <summary>
    ''' Raised by CrashException so that the program can show its crash window. The data layer
    ''' knows no window of its own.
    ''' </summary>
    Public Shared Event CrashReported(ex As Exception, analytics As Boolean)

#Region "Folders and files"
    Private Shared Function Folder(ParamArray parts As String()) As String
        Return Path.Combine(parts) & Path.DirectorySeparatorChar
    End Function

    Public Shared Function GetApplicationDataFolder() As String
        Dim root As String = Environment.GetEnvironmentVariable(DATAROOTVARIABLE)
        If String.IsNullOrEmpty(root) Then root = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Return Folder(root, PRODUCTNAME)
    End Function

    Public Shared Function GetDatabaseFilePath() As String
        Return GetApplicationDataFolder() & "database.db"
    End Function

    Public Shared Function GetSettingsFile() As String
        Return GetApplicationDataFolder() & "settings.json"
    End Function

    Public Shared Function GetRecentGamesFile() As String
        Return GetApplicationDataFolder() & "recent.txt"
    End Function

    Public Shared Function GetLayoutFile() As String
        Return GetApplicationDataFolder() & "layout.xml"
    End Function

    Public Shared Function GetGridConfigFile(type As EnumCollectionType) As String
        Return GetApplicationDataFolder() & type.ToString().ToLowerInvariant() & "_grid.xml"
    End Function

    ''' <summary>
    ''' The highest grid layout version: the game grid has upgrade steps up to 13, the others none.
    ''' </summary>
    Public Shared Function GetGridConfigLatestVersion(type As EnumCollectionType) As Integer
        Return If(type = EnumCollectionType.Game, 13, 1)
    End Function

    Public Shared Function GetLayoutFolder() As String
        Return Folder(GetApplicationDataFolder(), "Layouts")
    End Function

    Public Shared Function GetImagesFolder() As String
        Return Folder(GetApplicationDataFolder(), "Images")
    End Function

    Public Shared Function GetCoversFolder() As String
        Return Folder(GetImagesFolder(), "Covers")
    End Function

    Public Shared Function GetBackDropsFolder() As String
        Return Folder(GetImagesFolder(), "Backdrops")
    End Function

    Public Shared Function GetImagesListPlatformFolder() As String
        Return Folder(GetImagesFolder(), "Lists", "Platforms")
    End Function

    Public Shared Function GetImagesListStoreFolder() As String
        Return Folder(GetImagesFolder(), "Lists", "Stores")
    End Function

    ''' <summary>
    ''' Two levels under the data folder, so the pages reach the pictures as ../../Images/.
    ''' </summary>
    Public Shared Function GetHTMLFolder(type As EnumCollectionType) As String
        Return Folder(GetApplicationDataFolder(), "HTML", type.ToString())
    End Function

    ''' <summary>The XSLT templates ship beside the program.</summary>
    Public Shared Function GetHTMLTemplatesFolder() As String
        Return Folder(AppDomain.CurrentDomain.BaseDirectory, "HTMLTemplates")
    End Function

    Public Shared Function GetLogsFolder() As String
        Return Folder(GetApplicationDataFolder(), "Logs")
    End Function

    ''' <summary>One cache file per search provider (by its number).</summary>
    Public Shared Function GetCacheFile(provider As Integer) As String
        Return Folder(GetApplicationDataFolder(), "Cache") & provider.ToString() & ".cache"
    End Function

    Public Shared Sub InitializeDirectories()
        For Each f As String In {GetApplicationDataFolder(), GetLayoutFolder(), GetCoversFolder(), GetBackDropsFolder(),
                                 GetImagesListPlatformFolder(), GetImagesListStoreFolder(), GetHTMLFolder(EnumCollectionType.Game),
                                 GetHTMLFolder(EnumCollectionType.Book), GetLogsFolder(), Folder(GetApplicationDataFolder(), "Cache")}
            Directory.CreateDirectory(f)
        Next
    End Sub
#End Region

#Region "Versions"
    Private Shared Function ProgramVersion() As Version
        Return If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly()).GetName().Version
    End Function

    Public Shared Function GetSmallVersion() As String
        Return ProgramVersion().ToString(2)
    End Function

    Public Shared Function GetLongVersion() As String
        Return ProgramVersion().ToString(3)
    End Function

    Public Shared Function GetFullLongVersion() As String
        Return ProgramVersion().ToString(4)
    End Function

    Public Shared Function GetFullLongTypedVersion() As String
        Return GetFullLongVersion() & If(Environment.Is64BitProcess, " x64", " x86")
    End Function

    Public Shared Function GetFullVerboseTypedVersion() As String
        Return "v" & GetFullLongVersion() & If(Environment.Is64BitProcess, " (64-bit)", " (32-bit)")
    End Function

    Public Shared Function GetDotNetVersion() As String
        Return Environment.Version.ToString()
    End Function

    ''' <summary>
    ''' Deterministic builds leave no date in the PE header, so the file's write time is the build
    ''' date whatever forceFileDate says. An assembly without a file gives Date.MinValue.
    ''' </summary>
    Public Shared Function AssemblyBuildDate(asm As Assembly, forceFileDate As Boolean) As Date
        If asm.IsDynamic OrElse String.IsNullOrEmpty(asm.Location) Then Return Date.MinValue
        Return File.GetLastWriteTime(asm.Location)
    End Function
#End Region

#Region "Helpers"
    ''' <summary>Scales the image to fit w x h, keeping its proportions.</summary>
    Public Shared Function GetResizedImage(img As Image, w As Integer, h As Integer) As Bitmap
        Dim ratio As Double = Math.Min(w / img.Width, h / img.Height)
        Dim b As New Bitmap(Math.Max(1, CInt(img.Width * ratio)), Math.Max(1, CInt(img.Height * ratio)))
        Using gr As Graphics = Graphics.FromImage(b)
            gr.InterpolationMode = InterpolationMode.HighQualityBicubic
            gr.DrawImage(img, 0, 0, b.Width, b.Height)
        End Using
        Return b
    End Function

    ''' <summary>Writes a .thumb (500 x 500 at most) beside every cover picture.</summary>
    Public Shared Sub RebuildThumbnails()
        For Each png As String In Directory.GetFiles(GetCoversFolder(), "*.png")
            Using img As Image = Image.FromFile(png), thumb As Bitmap = GetResizedImage(img, 500, 500)
                thumb.Save(Path.ChangeExtension(png, ".thumb"), Imaging.ImageFormat.Png)
            End Using
        Next
    End Sub

    Public Shared Function FormatSize(bytes As Long) As String
        Dim units As String() = {"B", "KB", "MB", "GB", "TB"}
        Dim size As Double = bytes
        Dim u As Integer = 0
        While size >= 1024 AndAlso u < units.Length - 1
            size /= 1024
            u += 1
        End While
        Return size.ToString("0.##") & " " & units(u)
    End Function

    Public Shared Function ConcatList(Of T)(list As IEnumerable(Of T), separator As Char) As String
        Return String.Join(separator, list)
    End Function

    Public Shared Function ConvertListToString(Of T)(list As IEnumerable(Of T)) As String
        Return String.Join(", ", list)
    End Function

    ''' <summary>Comma-separated, the form the Keywords columns keep; no list gives "".</summary>
    Public Shared Function convertArrayToString(list As IEnumerable(Of String)) As String
        Return String.Join(",", If(list, New String() {}))
    End Function

    ''' <summary>#AARRGGBB, which StringToColor reads back.</summary>
    Public Shared Function ColorToXAMLString(c As Color) As String
        Return "#" & c.A.ToString("X2") & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
    End Function

    ''' <summary>Black on light colours, white on dark ones.</summary>
    Public Shared Function ContrastColor(c As Color) As Color
        Return If((0.299 * c.R + 0.587 * c.G + 0.114 * c.B) / 255 > 0.5, Color.Black, Color.White)
    End Function

    ''' <summary>Each value of the enum as an Integer (the callers select items by CInt values) with its translated name.</summary>
    Public Shared Function GetLocalizedEnum(Of T As Structure)() As List(Of Tuple(Of Integer, String))
        Dim list As New List(Of Tuple(Of Integer, String))
        For Each v As Object In [Enum].GetValues(GetType(T))
            Dim name As String = [Enum].GetName(GetType(T), v)
            list.Add(Tuple.Create(CInt(v), If(Localize Is Nothing, name, Localize(name))))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Reads "Name_game_layout.xml" as (Game, "Name", "Name"); "_book" gives Book. A name without
    ''' a type suffix gives BoardGame and keeps the whole stem, so callers use it as it is.
    ''' </summary>
    Public Shared Function GetLayoutDisplayName(fileName As String) As Tuple(Of EnumCollectionType, String, String)
        Dim stem As String = fileName
        If stem.EndsWith("_layout.xml", StringComparison.OrdinalIgnoreCase) Then stem = stem.Substring(0, stem.Length - "_layout.xml".Length)
        Dim type As EnumCollectionType = EnumCollectionType.BoardGame
        If stem.EndsWith("_game", StringComparison.OrdinalIgnoreCase) Then
            type = EnumCollectionType.Game
        ElseIf stem.EndsWith("_book", StringComparison.OrdinalIgnoreCase) Then
            type = EnumCollectionType.Book
        End If
        If type <> EnumCollectionType.BoardGame Then stem = stem.Substring(0, stem.Length - 5)
        Return Tuple.Create(type, stem, stem)
    End Function

    ''' <summary>Logs the error and hands it to the program's crash window.</summary>
    Public Shared Sub CrashException(ex As Exception, analytics As Boolean)
        log4net.LogManager.GetLogger(GetType(PublicFcts)).Error(ex.Message, ex)
        RaiseEvent CrashReported(ex, analytics)
    End Sub
#End Region

End Class
