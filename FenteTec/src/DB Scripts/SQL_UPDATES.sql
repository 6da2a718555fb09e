-- FenteTec database: updates for a database made by an earlier version.
-- The tables, procedures and functions are brought up to date by their own scripts, which only add
-- what is missing; what is left is to mark the data as version Data63.

UPDATE dbo.TBL_Parameters SET DataVersion = 'Data63', Version = '2.01 Release 19'
GO
