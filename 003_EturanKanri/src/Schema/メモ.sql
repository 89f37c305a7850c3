-- メモ database: ini key DB_DatabaseM.
-- Batches are separated by lines holding only GO; each batch runs on a connection whose
-- Initial Catalog is this database.
CREATE TABLE [メモ情報] (
    [種別コード] INT NOT NULL,
    [国籍区分] INT NOT NULL,
    [世帯コード] BIGINT NOT NULL,
    [メモ] NVARCHAR(4000),
    CONSTRAINT [PK_メモ情報] PRIMARY KEY ([種別コード],[国籍区分],[世帯コード])
)
GO
