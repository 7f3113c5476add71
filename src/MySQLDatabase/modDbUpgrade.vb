Imports Valtatia.VeltaRio.MySQLDatabase

Namespace MySQLDatabase

    ''' <summary>
    ''' The program's own tables, in the order they are applied. Add new upgrades at the end with
    ''' the next UpgradeID; never change one that has shipped.
    ''' </summary>
    Public Module modDbUpgrade

        Public g_udUpgrades As UpgradeDetail() = {
            New UpgradeDetail(1, "Create EXI_Quotes",
                "CREATE TABLE [EXI_Quotes] ([RecordID] uniqueidentifier NOT NULL PRIMARY KEY, [BranchID] int NOT NULL, [AccountID] int NOT NULL, " &
                "[Location] nvarchar(255) NULL, [SaleManID] int NOT NULL, [WorkOrderNo] nvarchar(255) NULL, [AssetNo] nvarchar(255) NULL, " &
                "[SupplierCode] nvarchar(255) NULL, [DateEntered] datetime NOT NULL, [TransHID] int NOT NULL, [Synced] bit NOT NULL, " &
                "[Exported] bit NOT NULL, [IsRivetQuote] bit NOT NULL)"),
            New UpgradeDetail(2, "Create EXI_QuoteDetails",
                "CREATE TABLE [EXI_QuoteDetails] ([RecordID] uniqueidentifier NOT NULL PRIMARY KEY, [QuoteRecordID] uniqueidentifier NOT NULL, " &
                "[ServiceCode] nvarchar(255) NULL, [ProductID] int NOT NULL, [ItemCode] nvarchar(255) NULL, [Description] nvarchar(255) NULL, " &
                "[Quantity] int NOT NULL, [DateEntered] datetime NOT NULL, [TransLID] int NOT NULL)")
        }

    End Module

End Namespace
