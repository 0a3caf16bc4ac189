-- 044_Retiradas: the withdrawals it records (the table the cash listings of 031 read). Employees are 019's table.
CREATE TABLE IF NOT EXISTS retiradas (importe REAL, fecha DATETIME);
