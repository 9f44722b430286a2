#!/usr/bin/env python3
"""Stand-in for the four web logbooks (eQSL.cc, HRDLOG.net, Club Log, QRZ.com Logbook), not the
real services: one HTTP server on 127.0.0.1 that answers their upload requests in each service's
words. It checks the account against the accounts file, parses the ADIF record (CALL, QSO_DATE,
TIME_ON, MODE and BAND or FREQ required), refuses a duplicate and keeps what it accepts, one
record a line, in DATA_DIR/<service>.adi.
Usage: server.py PORT ACCOUNTS_FILE DATA_DIR
Accounts file: "service user secret" a line; service is eqsl, hrdlog, clublog or qrz (for qrz
the user is the callsign and the secret the API key)."""
import os, re, sys, urllib.parse
from http.server import BaseHTTPRequestHandler, ThreadingHTTPServer


def parse(adif):
    """The fields of one ADIF record, the header before <EOH> left out."""
    adif = re.split(r'(?i)<eoh>', adif)[-1]
    return {m[1].upper(): adif[m.end():m.end() + int(m[2])]
            for m in re.finditer(r'<(\w+):(\d+)(?::\w)?>', adif)}


def key(rec):
    return [rec.get(k, '').upper() for k in ('CALL', 'QSO_DATE', 'TIME_ON', 'MODE')] + [rec.get('BAND') or rec.get('FREQ')]


def keep(path, adif):
    """Stores the record unless it lacks a field or is already there: 'ok', 'invalid' or 'duplicate'."""
    rec = parse(adif)
    if not all(rec.get(k) for k in ('CALL', 'QSO_DATE', 'TIME_ON', 'MODE')) or not (rec.get('BAND') or rec.get('FREQ')):
        return 'invalid'
    kept = open(path, encoding='utf-8').read().splitlines() if os.path.exists(path) else []
    if any(key(parse(line)) == key(rec) for line in kept):
        return 'duplicate'
    with open(path, 'a', encoding='utf-8') as f:
        f.write(re.split(r'(?i)<eoh>', adif)[-1].strip().replace('\n', ' ') + '\n')
    return 'ok'


def account(service, user, secret):
    with open(sys.argv[2], encoding='utf-8') as f:
        return any(len(a) == 3 and a[0] == service and a[2] == secret and user in (None, a[1])
                   for a in (line.split() for line in f))


# service: (path, user field, secret field, ADIF field, answers for bad account, invalid, duplicate, ok)
SERVICES = {
    'eqsl': ('/qslcard/importADIF.cfm', 'EQSL_USER', 'EQSL_PSWD', 'ADIFData',
             (200, 'Error: No match on EQSL_USER/EQSL_PSWD'),
             (200, 'Result: 0 out of 1 records added<BR>Error: Missing CALL, QSO_DATE, TIME_ON, MODE or BAND'),
             (200, 'Warning: Bad record: Duplicate<BR>Result: 0 out of 1 records added'),
             (200, 'Result: 1 out of 1 records added<BR>')),
    'hrdlog': ('/NewEntry.aspx', 'Callsign', 'Code', 'ADIFData',
               (200, '<RESPONSE><error>Invalid callsign or upload code</error></RESPONSE>'),
               (200, '<RESPONSE><error>Invalid ADIF record</error></RESPONSE>'),
               (200, '<RESPONSE><error>Duplicate QSO</error></RESPONSE>'),
               (200, '<RESPONSE><insert>1</insert></RESPONSE>')),
    'clublog': ('/realtime.php', 'email', 'password', 'adif',
                (403, 'Login rejected'), (400, 'Invalid ADIF record'), (400, 'Dupe'), (200, 'QSO OK')),
    'qrz': ('/api', None, 'KEY', 'ADIF',
            (200, 'RESULT=AUTH&REASON=invalid api key'),
            (200, 'RESULT=FAIL&REASON=missing CALL, QSO_DATE, TIME_ON, MODE or BAND'),
            (200, 'RESULT=FAIL&REASON=Unable to add QSO to database: duplicate'),
            (200, 'RESULT=OK&COUNT=1')),
}


class Handler(BaseHTTPRequestHandler):
    def do_POST(self):
        body = self.rfile.read(int(self.headers.get('Content-Length', 0))).decode('utf-8')
        form = {k: v[0] for k, v in urllib.parse.parse_qs(body, keep_blank_values=True).items()}
        for service, (path, user, secret, field, *answers) in SERVICES.items():
            if self.path == path:
                break
        else:
            return self.send_error(404)
        if service == 'qrz' and form.get('ACTION') != 'INSERT':
            code, text = 200, 'RESULT=FAIL&REASON=invalid ACTION'
        elif not account(service, form.get(user) if user else None, form.get(secret)):
            code, text = answers[0]
        else:
            result = keep(os.path.join(sys.argv[3], service + '.adi'), form.get(field, ''))
            code, text = answers[('invalid', 'duplicate', 'ok').index(result) + 1]
        self.send_response(code)
        self.end_headers()
        self.wfile.write(text.encode('utf-8'))


if __name__ == '__main__':
    os.makedirs(sys.argv[3], exist_ok=True)
    ThreadingHTTPServer(('127.0.0.1', int(sys.argv[1])), Handler).serve_forever()
