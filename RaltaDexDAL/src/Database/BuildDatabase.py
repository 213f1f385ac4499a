#!/usr/bin/env python3
"""Builds RaltaDex.db from Schema.sql and the growth LMS tables (CSV: Sex,Age,L,M,S; Sex 1 = boys, 2 = girls).
Usage: BuildDatabase.py GROWTH_TABLES_DIR"""
import csv, os, sqlite3, sys

here = os.path.dirname(os.path.abspath(__file__))
target = os.path.join(here, 'RaltaDex.db')
if os.path.exists(target):
    os.remove(target)
db = sqlite3.connect(target)
with open(os.path.join(here, 'Schema.sql')) as f:
    db.executescript(f.read())
for kind in ('Std', 'Ref'):
    for ind in ('Weight4Age', 'Height4Age', 'BMI4Age'):
        with open(os.path.join(sys.argv[1], '%s_%s.csv' % (kind.lower(), ind.lower()))) as f:
            rows = [(1 if r['Sex'] == '1' else 0, int(r['Age']), float(r['L']), float(r['M']), float(r['S']))
                    for r in csv.DictReader(f)]
        db.executemany('insert into Anthro%s_%s values (?, ?, ?, ?, ?)' % (kind, ind), rows)
db.commit()
db.execute('vacuum')
db.close()
