-- MastAdd: patient images.

-- Patient images: checked by OKAdmin's MainForm (DBCC CHECKTABLE on MastAdd.tbImage). On SQL Server
-- this is a FILESTREAM table; here the image is a plain varbinary(max).
CREATE TABLE [dbo].[tbImage] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [ImageData] varbinary(max) NULL,
  CONSTRAINT [PK_tbImage] PRIMARY KEY ([PK])
);

-- Patient photos: the controls library's OKChannelDAO (SELECT * FROM MastAdd.dbo.tbFace WHERE Customer_PK = @CustomerPK).
CREATE TABLE [dbo].[tbFace] (
  [Customer_PK] int NOT NULL,
  [CustFace] varbinary(max) NULL,
  CONSTRAINT [PK_tbFace] PRIMARY KEY ([Customer_PK])
);
