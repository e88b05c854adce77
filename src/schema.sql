-- 仕入先検索(9050)が読むテーブル
CREATE TABLE M_02_ITEM (
    ITEM区分 NVARCHAR(20),
    ITEMCD INT,
    名称 NVARCHAR(50),
    見出区分 INT,
    表示順 INT,
    有効FLG INT,
    削除済FLG INT
);

CREATE TABLE M_20_商品 (
    商品CD INT,
    商品名 NVARCHAR(50),
    MAKERCD INT,
    売上単価後1 INT,
    売上単価後2 INT,
    売上単価後3 INT,
    売上単価後4 INT,
    売上単価後5 INT,
    有効FLG INT,
    削除済FLG INT
);

CREATE TABLE M_40_仕入先 (
    会社CD INT,
    仕入先CD INT,
    仕入先名 NVARCHAR(50),
    TEL NVARCHAR(20),
    FAX NVARCHAR(20),
    御担当者名 NVARCHAR(50),
    有効FLG INT,
    削除済FLG INT
);

CREATE TABLE M_41_仕入先商品 (
    会社CD INT,
    仕入先CD INT,
    商品CD INT,
    仕入単価後1 INT,
    仕入単価後2 INT,
    仕入単価後3 INT,
    仕入単価後4 INT,
    仕入単価後5 INT,
    有効FLG INT,
    削除済FLG INT
);
