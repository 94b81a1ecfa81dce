-- Sample rows: twelve in January 2026, four products, and two outside that month.
USE helpdesk;
DELETE FROM TradeCalendar;
INSERT INTO TradeCalendar (SystemId, ProductCode, ProductType, CalendarDate, Title, UserName, AccountId) VALUES
(1001, 'LC', 'Letter Of Credit', '2026-01-01', 'LC expiry', 'asmith', 1),
(1002, 'SG', 'Shipping Guarantee', '2026-01-03', 'SG release', 'bjones', 1),
(1003, 'BG', 'Bank Guarantee', '2026-01-05', 'BG claim date', 'asmith', 2),
(1004, 'EL', 'Export Letter Of Credit', '2026-01-07', 'EL presentation', 'ckhan', 2),
(1005, 'LC', 'Letter Of Credit', '2026-01-09', 'LC amendment', 'bjones', 1),
(1006, 'SG', 'Shipping Guarantee', '2026-01-12', 'SG expiry', 'ckhan', 3),
(1007, 'BG', 'Bank Guarantee', '2026-01-14', 'BG renewal', 'asmith', 3),
(1008, 'EL', 'Export Letter Of Credit', '2026-01-16', 'EL expiry', 'bjones', 1),
(1009, 'LC', 'Letter Of Credit', '2026-01-19', 'LC payment due', 'ckhan', 2),
(1010, 'SG', 'Shipping Guarantee', '2026-01-22', 'SG reminder', 'asmith', 1),
(1011, 'BG', 'Bank Guarantee', '2026-01-26', 'BG expiry', 'bjones', 2),
(1012, 'LC', 'Letter Of Credit', '2026-01-31', 'LC shipment date', 'ckhan', 3),
(1013, 'LC', 'Letter Of Credit', '2025-12-31', 'LC old expiry', 'asmith', 1),
(1014, 'BG', 'Bank Guarantee', '2026-02-01', 'BG next claim', 'bjones', 2);
