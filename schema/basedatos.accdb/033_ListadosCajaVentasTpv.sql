-- 030_ListadosCajaVentas and 033_ListadosCajaVentasTpv: the columns that the cash listings read from tables of 031's
-- script under another column set. The closing ticket's refunds: the invoice each refund line modifies.
-- The daily cash listing filters its opening cash and expenses by terminal.
ALTER TABLE caja_inicial ADD COLUMN terminal TEXT;
ALTER TABLE gastos ADD COLUMN terminal TEXT;
