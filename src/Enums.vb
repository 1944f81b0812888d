' Integer enums for stream quality, station sections with display names, and record bitrate.
Imports System.ComponentModel

Public Enum EStationQuality As Integer
    [Low]
    [Normal]
    [High]
End Enum

Public Enum EStationSection As Integer
    ''' <summary>
    ''' Zero, the default enum value, means no section; later members number upward from one.
    ''' </summary>
    <DisplayName("Все разделы")> WithoutSection = 0
    <DisplayName("Поп")> POP
    <DisplayName("Рок")> ROCK
    <DisplayName("Наше")> NASHE
    <DisplayName("Электро")> ELECTRO
    <DisplayName("Новости")> NEWS
    <DisplayName("Мировое")> WORLD
    <DisplayName("Другое")> OTHER
    <DisplayName("Избранное")> FAVORITES
End Enum

Public Enum EBitrateRecord As Integer
    kbps_128 = 128
End Enum
