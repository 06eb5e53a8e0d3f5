' Holds the program's shared helper objects as module fields; cLog is declared first because field
' initializers run in declaration order and most of the constructors below receive it.
Imports Lorbeto
Module modSJ

    Public cLog As New clsLog
    Public cSettings As New clsSettings(cLog)
    Public cFile As New clsFile(cLog)
    Public cSpecialFolders As New clsSpecialFolders(cLog)
    Public cFileSel As New clsFileSel(cLog)
    Public cHTML As New clsHtml(cLog)
    Public cLang As New clsLang(cLog, My.Application.Info.DirectoryPath)
    Public cWWW As New clsWww(cLog)

    Public cText As New clsText

    Public cDelay As New clsDelay
    Public cSubs As New clsSubs

    Public App As New clsApp

End Module
