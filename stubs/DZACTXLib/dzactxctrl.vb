' Stand-in for the DynaZip ActiveX control (DZACTXLib interop): dzactxctrl and its enums, making real zip files with System.IO.Compression.
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions

Namespace DZACTXLib

    ' The numbers are this stand-in's own; the program never stores them.
    Public Enum dzactxExCompFactor
        mdzactxComp100Percent = 9
    End Enum

    Public Enum dzactxExAction
        mdzactxExAdd = 1
    End Enum

    Public Class dzactxctrl
        ''' <summary>The files to add: paths separated by spaces, each in double quotes when it holds spaces.</summary>
        Public Property ItemList As String = ""
        ''' <summary>Kept only: no directory entries are ever written.</summary>
        Public Property NoDirectoryEntriesFlag As Boolean
        ''' <summary>True: entries are named by the file name only; False: by the path without its root.</summary>
        Public Property NoDirectoryNamesFlag As Boolean
        Public Property DeleteOriginalFlag As Boolean
        Public Property ZIPFile As String = ""
        ''' <summary>Full compression is the only factor used: it maps to CompressionLevel.Optimal.</summary>
        Public Property CompressionFactor As dzactxExCompFactor

        Private _action As dzactxExAction

        ''' <summary>Setting mdzactxExAdd adds the ItemList files to ZIPFile (creating it if needed), then deletes them when DeleteOriginalFlag is set.</summary>
        Public Property ActionDZ As dzactxExAction
            Get
                Return _action
            End Get
            Set(value As dzactxExAction)
                _action = value
                If value <> dzactxExAction.mdzactxExAdd Then Return
                Dim files = Regex.Matches(ItemList, """([^""]*)""|(\S+)").Cast(Of Match)().Select(Function(m) If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value)).ToList()
                Using zip = System.IO.Compression.ZipFile.Open(ZIPFile, If(File.Exists(ZIPFile), ZipArchiveMode.Update, ZipArchiveMode.Create))
                    For Each f In files
                        Dim entry = If(NoDirectoryNamesFlag, Path.GetFileName(f.Replace("\"c, "/"c)), f.Substring(Path.GetPathRoot(f).Length).Replace("\"c, "/"c))
                        zip.CreateEntryFromFile(f, entry, CompressionLevel.Optimal)
                    Next
                End Using
                If DeleteOriginalFlag Then files.ForEach(Sub(f) File.Delete(f))
            End Set
        End Property
    End Class

End Namespace
