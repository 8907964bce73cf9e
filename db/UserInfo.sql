-- UserInfo: per-user and shared notes.

-- Reservation notice board: the controls library's NoticeBoardDAO. One row; INSERT INTO tResvMemo VALUES(@Memo)
-- gives no column list, so Memo is the only column.
CREATE TABLE [dbo].[tResvMemo] (
  [Memo] nvarchar(max) NULL
);

-- Per-user memo pad: the controls library's UserMemoDAO (updatable). Memo is RTF text.
CREATE TABLE [dbo].[UserMemo] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [UserID] nvarchar(50) NULL,
  [MemoRegDte] datetime NULL,
  [MemoTitle] nvarchar(100) NULL,
  [Memo] nvarchar(max) NULL,
  CONSTRAINT [PK_UserMemo] PRIMARY KEY ([PK])
);
