-- Stand-in company data for the GSSEO stand-in: a small sample company "01" (load after schema.sql).
-- Dates are relative to the day of loading (current_date), so the sample stays current.

SET search_path = public;

INSERT INTO users (user_id, user_name, is_internal) VALUES
    (1, 'planner', false);

-- Function security of the program (no row = not allowed): 507 inventory view, 504 show dollars.
INSERT INTO function_security (user_id, program, function_code, is_allowed) VALUES
    (1, 'AutoWOGenerationUI', '507', true),
    (1, 'AutoWOGenerationUI', '504', true);

-- Translations (language '1' = LC1 default). 46301 (application name) is deliberately absent.
INSERT INTO translations (translation_id, language_code, translated_text) VALUES
    (562900, '1', 'Selection Criteria'),
    (799005, '1', 'All Manufactured Parts');

-- GAB hooks of the program: the entry hook (53200) and Script 1 (53250). script_name = a file in $GLOBALDIR/GAB.
-- The entry hook prints Script1NewName=Check Parts, so Script 1 shows as "Check Parts".
INSERT INTO gab_hooks (hook_id, program, description, is_active) VALUES
    (53200, 'AutoWOGenerationUI', 'Entry', true),
    (53250, 'AutoWOGenerationUI', 'Script 1', true);
INSERT INTO gab_hook_sequences (hook_id, program, sequence_number, script_name, description, is_active) VALUES
    (53200, 'AutoWOGenerationUI', 1, 'entry_hook.sh', 'Rename Script 1', true),
    (53250, 'AutoWOGenerationUI', 1, 'script1.sh', 'Example script 1', true);

SET search_path = co01, public;

INSERT INTO company_options (company_code, use_revision, use_multiple_locations, multi_part_option,
    default_scheduling_priority, standard_day_length_hours, work_order_numbering, next_work_order_number) VALUES
    ('01', true, true, true, 50, 8, 4, 100001);

INSERT INTO product_lines (product_line_code, description) VALUES
    ('FG', 'Finished Goods'),
    ('SA', 'Subassemblies');

INSERT INTO part_sorts (sort_code, description) VALUES
    ('ASSY', 'Assembled Items'),
    ('MACH', 'Machined Items');

INSERT INTO locations (location_code, shipping_address_name, is_default) VALUES
    ('01', 'Main Plant', true),
    ('02', 'East Warehouse', false);

-- source: S make-to-stock, J make-to-job, P purchased.
INSERT INTO parts (part_number, part_revision, location_code, description, product_line_code, sort_code, unit_of_measure,
    source, is_inventory, lead_time_days, reorder_point, order_quantity, max_detail_quantity, on_hand) VALUES
    ('A-1000', 'A', '01', 'Pump Assembly',       'FG', 'ASSY', 'EA', 'S', true,   5,  50,  25, 40,  10),  -- short
    ('A-1000', 'A', '02', 'Pump Assembly',       'FG', 'ASSY', 'EA', 'S', true,   5,  20,  25, 40,  60),  -- covered
    ('A-2000', 'B', '01', 'Valve Assembly',      'FG', 'ASSY', 'EA', 'S', true,   3,  30,  20,  0,  40),  -- short through SO demand
    ('A-3000', '',  '01', 'Control Panel',       'FG', 'ASSY', 'EA', 'J', true,  10,   0,   1,  0,   0),  -- make-to-job, SO demand
    ('A-4000', 'A', '01', 'Gearbox Assembly',    'FG', 'ASSY', 'EA', 'S', true,   7,  15,  10,  0,   2),  -- short, router inactive
    ('M-100',  'A', '01', 'Machined Shaft',      'SA', 'MACH', 'EA', 'S', true,   2, 100,  50, 60,  20),  -- short despite open WO
    ('M-200',  '',  '01', 'Housing',             'SA', 'MACH', 'EA', 'S', true,   4,  40,  40,  0,  45),  -- covered
    ('M-300',  '',  '01', 'Bracket',             'SA', 'MACH', 'EA', 'S', true,   1,  80,  40,  0,  10),  -- short despite open PO
    ('M-400',  '',  '02', 'Flange',              'SA', 'MACH', 'EA', 'S', true,   3,  25,  25,  0,   5),  -- short
    ('M-600',  '',  '01', 'Drive Gear',          'SA', 'MACH', 'EA', 'S', true,   6,  10,  10,  0,  10),  -- exactly covered, router incomplete
    ('S-500',  '',  '01', 'Custom Fixture',      'SA', 'ASSY', 'EA', 'J', false,  8,   0,   1,  0,   0),  -- non-inventory, SO demand
    ('P-900',  '',  '01', 'Hex Bolt M8',         'SA', 'MACH', 'EA', 'P', true,  14, 500, 1000, 0, 100);  -- purchased

INSERT INTO customers (customer_number, billing_name) VALUES
    ('C100', 'Acme Industrial'),
    ('C200', 'Borealis Pumps');

INSERT INTO sales_orders (sales_order_number, customer_number, customer_po_number, status) VALUES
    (5001, 'C100', 'PO-7781', 'O'),
    (5002, 'C200', 'BP-220',  'O'),
    (5003, 'C100', 'PO-7700', 'C');

INSERT INTO sales_order_lines (sales_order_number, line_number, part_number, part_revision, location_code,
    quantity_ordered, quantity_shipped, due_date, status) VALUES
    (5001, 1, 'A-1000', 'A', '01', 20, 0, current_date + 21, 'O'),
    (5001, 2, 'A-2000', 'B', '01', 25, 0, current_date + 14, 'O'),
    (5002, 1, 'A-3000', '',  '01',  8, 0, current_date + 30, 'O'),
    (5002, 2, 'S-500',  '',  '01',  3, 0, current_date + 20, 'O'),
    (5002, 3, 'A-1000', 'A', '02', 15, 5, current_date + 45, 'O'),
    (5003, 1, 'M-200',  '',  '01', 10, 10, current_date - 30, 'C');

-- 5001 line 1 ships in two lots.
INSERT INTO sales_order_ship_schedules (sales_order_number, line_number, schedule_number, ship_date, quantity, quantity_shipped) VALUES
    (5001, 1, 1, current_date + 7,  10, 0),
    (5001, 1, 2, current_date + 21, 10, 0);

INSERT INTO purchase_order_lines (purchase_order_number, line_number, part_number, part_revision, location_code,
    quantity_ordered, quantity_received, due_date, status) VALUES
    (7001, 1, 'M-300', '', '01', 20,  0,   current_date + 5,  'O'),
    (7001, 2, 'P-900', '', '01', 300, 0,   current_date + 12, 'O'),
    (7002, 1, 'P-900', '', '01', 200, 200, current_date - 20, 'C');

INSERT INTO work_orders (work_order_number, work_order_suffix, part_number, part_revision, location_code, quantity,
    quantity_completed, due_date, priority, project_number, project_phase_code, status, created_by) VALUES
    ('099001', '000', 'M-100',  'A', '01', 30, 0,  current_date + 4,  50, '',      '',   'O', 'planner'),
    ('099002', '000', 'A-1000', 'A', '01', 10, 5,  current_date + 9,  40, 'P1000', '20', 'O', 'planner'),
    ('099003', '000', 'M-200',  '',  '01', 40, 40, current_date - 15, 50, '',      '',   'C', 'planner');

INSERT INTO routers (part_number, part_revision, is_complete, is_inactive) VALUES
    ('A-1000', 'A', true,  false),
    ('A-2000', 'B', true,  false),
    ('A-3000', '',  true,  false),
    ('A-4000', 'A', true,  true),
    ('M-100',  'A', true,  false),
    ('M-200',  '',  true,  false),
    ('M-300',  '',  true,  false),
    ('M-400',  '',  true,  false),
    ('M-600',  '',  false, false),
    ('S-500',  '',  true,  false);

INSERT INTO bom_reviews (part_number, part_revision, is_reviewed) VALUES
    ('A-1000', 'A', true),
    ('A-2000', 'B', true),
    ('A-3000', '',  false),
    ('A-4000', 'A', true),
    ('S-500',  '',  false);

INSERT INTO projects (project_number, description, customer_number, status) VALUES
    ('P1000', 'Acme Plant Expansion', 'C100', 'O'),
    ('P2000', 'Borealis Retrofit',    'C200', 'O'),
    ('P3000', 'Internal Tooling',     NULL,   'O');

INSERT INTO project_phases (project_number, phase_code, description) VALUES
    ('P1000', '10', 'Design'),
    ('P1000', '20', 'Build'),
    ('P1000', '30', 'Install'),
    ('P2000', '10', 'Survey'),
    ('P2000', '20', 'Retrofit'),
    ('P3000', '10', 'Tooling');

SET search_path = public;
