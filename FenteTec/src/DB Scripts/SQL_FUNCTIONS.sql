-- FenteTec database: functions.

IF OBJECT_ID('dbo.SplitString') IS NOT NULL DROP FUNCTION dbo.SplitString
GO
-- Splits a duration such as '01:30:00' at the delimiter and returns it in seconds (hours, minutes,
-- seconds); missing or empty parts count as 0, so '02:15' gives 8100.
CREATE FUNCTION dbo.SplitString (@Value varchar(50), @Delimiter char(1))
RETURNS int
AS
BEGIN
    DECLARE @Hours varchar(50), @Minutes varchar(50), @Seconds varchar(50), @Pos int
    SET @Value = ISNULL(@Value, '')
    SET @Pos = CHARINDEX(@Delimiter, @Value)
    IF @Pos = 0
    BEGIN
        SET @Hours = @Value
        SET @Value = ''
    END
    ELSE
    BEGIN
        SET @Hours = SUBSTRING(@Value, 1, @Pos - 1)
        SET @Value = SUBSTRING(@Value, @Pos + 1, 50)
    END
    SET @Pos = CHARINDEX(@Delimiter, @Value)
    IF @Pos = 0
    BEGIN
        SET @Minutes = @Value
        SET @Value = ''
    END
    ELSE
    BEGIN
        SET @Minutes = SUBSTRING(@Value, 1, @Pos - 1)
        SET @Value = SUBSTRING(@Value, @Pos + 1, 50)
    END
    SET @Pos = CHARINDEX(@Delimiter, @Value)
    IF @Pos = 0
        SET @Seconds = @Value
    ELSE
        SET @Seconds = SUBSTRING(@Value, 1, @Pos - 1)
    RETURN ISNULL(CONVERT(int, NULLIF(LTRIM(RTRIM(@Hours)), '')), 0) * 3600
        + ISNULL(CONVERT(int, NULLIF(LTRIM(RTRIM(@Minutes)), '')), 0) * 60
        + ISNULL(CONVERT(int, NULLIF(LTRIM(RTRIM(@Seconds)), '')), 0)
END
GO
