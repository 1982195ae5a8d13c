#!/bin/bash
# Stand-in for the store systems, which fill tenpo_uriage (店舗日別売上) in real use:
# fills store STORE for every day of YYYYMM and of the same month a year earlier with
# made-up sales, items and customers, replacing the rows that are there.
# Usage: bash stubs/sample_sales.sh STORE YYYYMM
export PGHOST=${PGHOST:-localhost} PGUSER=${PGUSER:-h5015sk} PGPASSWORD=${PGPASSWORD:-h5015sk} PGDATABASE=${PGDATABASE:-mate}
psql -q -v ON_ERROR_STOP=1 -v tenpo="${1:?usage: $0 STORE YYYYMM}" -v ym="${2:?usage: $0 STORE YYYYMM}" <<'SQL'
INSERT INTO tenpo_uriage (tenpo, ymd, uri, uri_kosu, kyaku)
SELECT :tenpo, to_char(d, 'YYYYMMDD')::integer, round(kyaku * (900 + random() * 600)), round(kyaku * (1.5 + random())), kyaku
FROM (SELECT d, round((250 + random() * 150) * CASE WHEN extract(isodow FROM d) >= 6 THEN 1.3 ELSE 1 END) AS kyaku
      FROM (VALUES (0), (1)) AS y (n),
           generate_series(to_date(:'ym', 'YYYYMM') - make_interval(years => n),
                           to_date(:'ym', 'YYYYMM') - make_interval(years => n) + interval '1 month - 1 day', interval '1 day') AS d) AS s
ON CONFLICT (tenpo, ymd) DO UPDATE SET uri = EXCLUDED.uri, uri_kosu = EXCLUDED.uri_kosu, kyaku = EXCLUDED.kyaku;
SQL
