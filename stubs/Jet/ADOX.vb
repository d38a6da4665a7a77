' SKELETON (to be replaced): ADOX stand-in over SQLite.
Namespace Global.ADOX
    Public Class Catalog
    End Class
    Public Enum DataTypeEnum
        adInteger = 3
        adVarWChar = 202
    End Enum
End Namespace
