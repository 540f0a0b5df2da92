' Holds the shared rank DataSet and the provider names that become extra rank columns in every URL
' table.
Option Strict On
Option Explicit On
Imports System
Imports System.Data
Module Common
    Public RankData As DataSet
    Public Providers() As String = {"Alexa", "AltaVista", "Ask", "Clusty", "EntireWeb", "Exalead", "Ezilon", "GigaBlast", "Google", "ixQuick", "Izito", "KillerInfo", "LiveSearch", "Lycos", "Mamma", "MetaCrawler", "Netscape", "Search", "WalHello", "Yahoo"}
End Module
