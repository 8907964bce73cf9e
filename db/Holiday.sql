-- Holiday: lot-number postal codes (replaced whole by OKAdmin's fee-schedule update).

-- Postal-code search: the controls library's ZipCodeDAO (SIDO + ' ' + GUGUN + ' ' + DONG, DONG LIKE 'x%').
CREATE TABLE [dbo].[zipcode] (
  [ID] int NOT NULL,
  [ZIPCode] nvarchar(7) NULL,
  [SIDO] nvarchar(20) NULL,
  [GUGUN] nvarchar(30) NULL,
  [DONG] nvarchar(50) NULL,
  [BUNJI] nvarchar(50) NULL,
  CONSTRAINT [PK_zipcode] PRIMARY KEY ([ID])
);
