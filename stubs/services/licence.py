# Stand-in for the maker's registration and update service (004's CalneroWebWPF and 003's CalneroWebV10 SOAP
# clients): a licence server that knows no install key, so it refuses every registration, activation,
# re-activation, deactivation and password change and reports no product active and no registered user. The
# update check, the dealer and accountant searches answer from the data files (updates.csv, dealers.csv,
# accountants.csv) and each error report is kept as a file.
# Usage: licence.py port. Settings: OBBEREN_LICENCE_DATA (the data files; default ./data beside this file),
# OBBEREN_ERROR_REPORTS (where error reports land; default ~/.config/Obberen/ErrorReports).
import csv, datetime, os, sys, time
import soap

DATA = os.environ.get('OBBEREN_LICENCE_DATA') or os.path.join(os.path.dirname(os.path.abspath(__file__)), 'data')
REPORTS = os.environ.get('OBBEREN_ERROR_REPORTS') or os.path.expanduser('~/.config/Obberen/ErrorReports')
REFUSED = {'Register', 'RegisterUsingPrevRelease', 'RegisterManual', 'ActivateOnly', 'ActivateOnlyManual',
           'ReActivation', 'DeActivation', 'ChangeActPassword'}


def table(name):
    """A data file's column names and rows (dicts)."""
    with open(os.path.join(DATA, name), newline='', encoding='utf-8') as f:
        rows = csv.DictReader(f)
        return rows.fieldnames, list(rows)


def people(name, country=None):
    """The dealer or accountant list as a DataSet: the file's columns, as strings, but intCountryType."""
    names, rows = table(name)
    cols = [(c, 'int' if c.startswith('int') else 'string') for c in names]
    rows = [[r[c] for c in names] for r in rows if country is None or r.get('intCountryType') == country]
    return soap.dataset([(name[:-4].capitalize(), cols, rows)])


def update(a):
    """The newest release of the caller's year and product built after the caller's build, or none."""
    year, product, build = (int(soap.text(a, k, '0')) for k in ('YearRelease', 'Product', 'BuildOn'))
    newer = [r for r in table('updates.csv')[1]
             if int(r['YearRelease']) == year and int(r['Product']) == product and int(r['BuildOn']) > build]
    best = max(newer, key=lambda r: int(r['BuildOn']), default=None)
    return soap.fields({'UpdateAvailable': best is not None, **(best or {})})


def report(op, a):
    os.makedirs(REPORTS, exist_ok=True)
    name = os.path.join(REPORTS, time.strftime('%Y%m%d-%H%M%S-') + str(time.time_ns() % 10 ** 9) + '.txt')
    with open(name, 'w', encoding='utf-8') as f:
        f.write(f'{op} {datetime.datetime.now().isoformat(timespec="seconds")}\n')
        f.writelines(f'{k}: {e.text or ""}\n' for k, e in a.items())


class Service(soap.Handler):
    ns = 'http://services.example/'

    def call(self, op, a):
        key = soap.text(a, 'InstallKey')
        if op in REFUSED:
            return soap.fields({'Success': False, 'ErrorMessage': f'Install key {key} is not registered.'
                                if key else 'Install key is not registered.', 'CompanyName': '', 'Password': ''})
        if op == 'ReturnProductActiveFlag':
            return 'false'
        if op == 'GetRegisteredUserDetails':
            return soap.dataset([('Users', [('strInstallKey', 'string'), ('strCompanyName', 'string'),
                                            ('strEmail', 'string'), ('bitSupported', 'boolean')], [])], 'Users')
        if op == 'GetExpirationDate':
            return soap.dataset([('Expiry', [('strInstallKey', 'string'), ('dteExpireDate', 'dateTime')], [])],
                                'Expiry')
        if op in ('FindAccountants', 'FindDealers', 'FindAccountants2012', 'FindDealers2012'):
            return people(op[4:].replace('2012', '').lower() + '.csv',
                          soap.text(a, 'intCountryType') if op.endswith('2012') else None)
        if op in ('UpdatesCheck', 'UpdatesCheck2017'):
            return update(a)
        if op in ('ErrorReport', 'ErrorReport2'):
            return report(op, a)
        raise soap.Fault(f'Unknown operation {op}.')


if __name__ == '__main__':
    soap.serve(Service, int(sys.argv[1]))
