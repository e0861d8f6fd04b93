Imports System.Data.OleDb

Namespace lbnDB

End Namespace
