-- Stand-in data: what the rest of the program (users, rights, shifts and their closes) would have written.
-- Loaded by "./run.sh start" after the schema; the closes are moved into the last three days at each start.
INSERT INTO users VALUES ('U01', 'Asha Menon'), ('U02', 'Ravi Kumar') ON CONFLICT DO NOTHING;

-- Only Asha holds the right to edit a close in hospital H01.
INSERT INTO user_menu_rights VALUES ('H01', 'U01', 'CL', 'CL_EDIT_CASHCLOSE') ON CONFLICT DO NOTHING;

INSERT INTO cash_close VALUES
    (1, 'H01', 'U01', current_date - 2 + time '08:00', current_date - 2 + time '16:00'),
    (2, 'H01', 'U02', current_date - 1 + time '08:00', current_date - 1 + time '16:00'),
    (3, 'H01', 'U01', current_date + time '00:00', current_date + time '08:00')
ON CONFLICT (cmc_slno) DO UPDATE SET cmd_startdate = excluded.cmd_startdate, cmd_date = excluded.cmd_date;

INSERT INTO cash_close_denomination VALUES
    (1, 1, 4, 0, 2000, 'U01', 'H01', 'U01'),
    (1, 3, 7, 0, 700, 'U01', 'H01', 'U01'),
    (1, 7, 0, 6, 30, 'U01', 'H01', 'U01'),
    (2, 2, 5, 0, 1000, 'U02', 'H01', 'U02'),
    (2, 6, 12, 0, 120, 'U02', 'H01', 'U02'),
    (2, 9, 0, 15, 15, 'U02', 'H01', 'U02'),
    (3, 1, 2, 0, 1000, 'U01', 'H01', 'U01'),
    (3, 8, 0, 9, 18, 'U01', 'H01', 'U01')
ON CONFLICT DO NOTHING;
