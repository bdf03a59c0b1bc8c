' Imports finance, spreadsheet and OleDb namespaces for a class with no members.
Imports FinnHubNet
Imports SpreadsheetGear
Imports System.Data.OleDb

Public Class ctrlEMA

End Class
