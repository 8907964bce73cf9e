-- InsuPx: the fee schedule ("Suga"), replaced whole by OKAdmin's fee-schedule update.

-- Fee-schedule version: OKAdmin's MainForm.LocalSugaVersion (SELECT VERSION FROM VERSION), one row
-- whose text holds "(yymmdd배포)".
CREATE TABLE [dbo].[VERSION] (
  [VERSION] nvarchar(100) NULL
);

-- OKAdmin's LocalSugaVersion (version panel, fee-schedule update) reads exactly one row; this is
-- the base version 2000.01.01, older than any published fee schedule.
INSERT INTO [VERSION] ([VERSION]) VALUES (N'(000101배포)');
