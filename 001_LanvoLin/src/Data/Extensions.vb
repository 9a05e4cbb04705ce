' Adds lookups by id to lists of CustomOption, EvaluatedCustomOptions and OptionItem. Each scans
' the list in order and returns the first match, or Nothing when none matches.
Imports Microsoft.VisualBasic
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic

Namespace Data

Public Module Extensions

    <Extension()> _
    Public Function WithId(ByVal list As IList(Of CustomOption), ByVal id As Integer) As CustomOption
        ' For Each over a Nothing list throws, so callers must pass a list. With duplicate ids,
        ' the earliest element wins.
        For Each item As CustomOption In list
            If item.Id = id Then Return item
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Matches on CustomOptionId, not on an id of the evaluated entry itself, so it finds the entry
    ''' recorded for a given option.
    ''' </summary>
    <Extension()> _
    Public Function WithCustomOptionId(ByVal list As IList(Of EvaluatedCustomOptions), ByVal id As Integer) As EvaluatedCustomOptions
        For Each item As EvaluatedCustomOptions In list
            If item.CustomOptionId = id Then Return item
        Next

        Return Nothing
    End Function

    <Extension()> _
    Public Function WithId(ByVal list As IList(Of OptionItem), ByVal id As Integer) As OptionItem
        For Each item As OptionItem In list
            If item.Id = id Then Return item
        Next

        Return Nothing
    End Function

End Module

End Namespace
