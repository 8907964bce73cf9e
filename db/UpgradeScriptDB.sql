-- UpgradeScriptDB: the database of the DB-structure update server (a second server instance).

-- Published structure versions: OKAdmin's MainForm.GetUpSrvDBStructureVer (SELECT TOP 1 ... ORDER BY
-- versionPK DESC). StartScriptPK..EndScriptPK is the UpgradeTB range for that version.
CREATE TABLE [dbo].[VersionTB] (
  [versionPK] int IDENTITY(1,1) NOT NULL,
  [version] nvarchar(20) NULL,
  [StartScriptPK] int NULL,
  [EndScriptPK] int NULL,
  CONSTRAINT [PK_VersionTB] PRIMARY KEY ([versionPK])
);

-- Structure-update scripts: OKAdmin's MainForm.UpgradeDBStructureScriptMethod runs each Scripts value
-- on the local server, in scriptPK order.
CREATE TABLE [dbo].[UpgradeTB] (
  [scriptPK] int IDENTITY(1,1) NOT NULL,
  [version] nvarchar(20) NULL,
  [Scripts] nvarchar(max) NULL,
  [Memo] nvarchar(max) NULL,
  CONSTRAINT [PK_UpgradeTB] PRIMARY KEY ([scriptPK])
);

-- OKAdmin's DB-structure update (at start, or by hand) needs one VersionTB row, or it ends as
-- "not received". Version 0000.00.00 is what MasterDB starts with; its script range is empty.
INSERT INTO [VersionTB] ([version],[StartScriptPK],[EndScriptPK]) VALUES (N'0000.00.00', 0, 0);
