Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("StockPosition.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property [Add]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [AdvertDelete]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("AdvertDelete"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [AlarmDate]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlarmDate"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Alert]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alert"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [barcode_16x16]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("barcode_16x16"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Blogger]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Blogger"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [BLQsoftware]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("BLQsoftware"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Category1]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Category1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Category2]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Category2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Color]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Color"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Comment]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Comment"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ComponentStock]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("ComponentStock"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Danger]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Danger"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [database_16x16]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("database_16x16"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [database_edit_16x16]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("database_edit_16x16"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [databaseMerge1]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("databaseMerge1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [databaseSave]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("databaseSave"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [DataOpen]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataOpen"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [DataSave2]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("DataSave2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [db_add_x16]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("db_add_x16"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Delete]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Download]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Download"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Export]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Export"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [File]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("File"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [folder]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [GUI]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("GUI"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Hint]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hint"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [IcoHelp]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("IcoHelp"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [IcoInfo]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("IcoInfo"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Image]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Image"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Import]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [IxneZa]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("IxneZa"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Logo]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Logo"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [MessageLabelDB]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("MessageLabelDB"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Microsoft]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Microsoft"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [No]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("No"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Notes]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Notes"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Options]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Options"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Paypalx16]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Paypalx16"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [PieChart]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("PieChart"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [ProductStock]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("ProductStock"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [saveEdit]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveEdit"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [saveSous]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveSous"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SelectFile]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectFile"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SplitBottom]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitBottom"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SplitHorizontal]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitHorizontal"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SplitInvert]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitInvert"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SplitLeft]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitLeft"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SplitRigh]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitRigh"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [SplitVertical]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("SplitVertical"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [StockConso]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("StockConso"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Sync]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sync"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [TurnOff]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("TurnOff"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Twitter]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Twitter"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [View]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("View"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Warning]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Warning"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [world]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("world"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property [Youtube]() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Youtube"), Bitmap)
            End Get
        End Property

    End Module
End Namespace
