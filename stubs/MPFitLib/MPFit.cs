// Stand-in for the MPFit library (MINPACK-1 Levenberg-Marquardt least squares), which is not in the
// tree and is served by no package registry. Own code, written from what Fit_Solver
// (src/MPFitLib.Test) calls: the residual delegate, MPFit.Solve, mp_par, mp_config and mp_result.
// Real fit: Levenberg-Marquardt as in MINPACK (column-norm scaling, trust region starting at
// stepfactor, ftol/xtol/gtol tests) on a forward-difference Jacobian; the linear algebra is handed on
// to MathNet.Numerics. pars gets the fit, bestnorm is the chi-square, xerror the unscaled 1-sigma
// errors sqrt(diag((J'J)^-1)). mp_par is accepted but holds nothing (all free).
using System;
using System.Collections.Generic;
using System.IO;
using MathNet.Numerics.LinearAlgebra;

namespace MPFitLib
{
    public delegate int mp_func(double[] p, double[] dy, IList<double>[] dvec, object vars);

    public class mp_par
    {
    }

    public class mp_config
    {
        public int maxiter = 200;
        public double ftol = 1e-10, xtol = 1e-10, gtol = 1e-10, stepfactor = 100.0, covtol = 1e-14;
    }

    public class mp_result
    {
        public string version = "MPFitLib stand-in 1.0";
        public double bestnorm;
        public int nfunc, nfree, npar, npegged, niter, nfev;
        public double[] xerror;

        public mp_result(int npar)
        {
            xerror = new double[npar];
        }
    }

    public static class MPFit
    {
        // Status as in MPFit: > 0 success (1 ftol, 2 xtol, 3 both, 4 gtol, 5 maxiter, 6/7 no further
        // improvement possible), <= 0 error (0 input, -16 non-finite residual, -18 m < npar).
        public static int Solve(mp_func funct, int m, int npar, double[] xall, mp_par[] pars,
            mp_config config, object prv, ref mp_result result, TextWriter logger = null)
        {
            if (funct == null || xall == null || npar <= 0 || xall.Length < npar) return 0;
            if (config == null) config = new mp_config();
            if (m < npar) return -18;

            int nfev = 0;
            double[] x = (double[])xall.Clone();
            double[] r = new double[m];
            Func<double[], double[], bool> eval = (p, dy) =>
            {
                nfev++;
                funct(p, dy, null, prv);
                foreach (double v in dy) if (double.IsNaN(v) || double.IsInfinity(v)) return false;
                return true;
            };
            if (!eval(x, r)) return -16;

            // MINPACK-style LM: parameters scaled by diag (Jacobian column norms, never shrinking),
            // the step bounded by a trust region delta (first delta = stepfactor * |diag * x|)
            double fnorm = Math.Sqrt(SumSq(r)), delta = 0, xnorm = 0, par = 0;
            double[] diag = new double[npar];
            int iter = 0, status = 0;
            Matrix<double> J;

            while (status == 0)
            {
                J = Jacobian(eval, x, r, m, npar);
                if (J == null) return -16;
                double gnorm = 0;
                for (int j = 0; j < npar; j++)
                {
                    double cn = J.Column(j).L2Norm();
                    diag[j] = iter == 0 ? (cn > 0 ? cn : 1.0) : Math.Max(diag[j], cn);
                    double g = 0;
                    for (int i = 0; i < m; i++) g += J[i, j] * r[i];
                    if (cn > 0 && fnorm > 0) gnorm = Math.Max(gnorm, Math.Abs(g) / (cn * fnorm));
                }
                if (iter == 0)
                {
                    xnorm = ScaledNorm(diag, x);
                    delta = config.stepfactor * xnorm;
                    if (delta == 0) delta = config.stepfactor;
                }
                // gtol: largest cosine between the residual vector and a Jacobian column
                if (gnorm <= config.gtol) { status = 4; break; }
                if (iter >= config.maxiter) { status = 5; break; }
                iter++;

                double ratio = 0;
                do
                {
                    double[] p = LmStep(J, r, diag, delta, ref par);
                    double pnorm = ScaledNorm(diag, p);
                    if (iter == 1) delta = Math.Min(delta, pnorm);
                    double[] xn = new double[npar], rn = new double[m];
                    for (int j = 0; j < npar; j++) xn[j] = x[j] + p[j];
                    double fnorm1 = eval(xn, rn) ? Math.Sqrt(SumSq(rn)) : double.PositiveInfinity;

                    // actual and predicted relative reduction of the chi-square
                    double actred = 0.1 * fnorm1 < fnorm ? 1 - (fnorm1 / fnorm) * (fnorm1 / fnorm) : -1;
                    double t1 = (J * Vector<double>.Build.Dense(p)).L2Norm() / fnorm;
                    double t2 = Math.Sqrt(par) * pnorm / fnorm;
                    double prered = t1 * t1 + 2 * t2 * t2, dirder = -(t1 * t1 + t2 * t2);
                    ratio = prered != 0 ? actred / prered : 0;

                    if (ratio <= 0.25)
                    {
                        double t = actred >= 0 ? 0.5 : 0.5 * dirder / (dirder + 0.5 * actred);
                        if (0.1 * fnorm1 >= fnorm || t < 0.1 || double.IsNaN(t)) t = 0.1;
                        delta = t * Math.Min(delta, pnorm / 0.1);
                        par /= t;
                    }
                    else if (par == 0 || ratio >= 0.75)
                    {
                        delta = pnorm / 0.5;
                        par *= 0.5;
                    }
                    if (ratio >= 1e-4)
                    {
                        Array.Copy(xn, x, npar);
                        Array.Copy(rn, r, m);
                        xnorm = ScaledNorm(diag, x);
                        fnorm = fnorm1;
                    }
                    if (logger != null) logger.WriteLine("iter {0}: chi-square = {1}", iter, fnorm * fnorm);

                    bool fconv = Math.Abs(actred) <= config.ftol && prered <= config.ftol && 0.5 * ratio <= 1;
                    bool xconv = delta <= config.xtol * xnorm;
                    if (fconv && xconv) status = 3;
                    else if (fconv) status = 1;
                    else if (xconv) status = 2;
                    else if (fnorm == 0) status = 4;
                    // MINPACK's "tolerance too small" ends: nothing more can be gained
                    else if (Math.Abs(actred) <= Eps && prered <= Eps && 0.5 * ratio <= 1) status = 6;
                    else if (delta <= Eps * xnorm) status = 7;
                    if (status != 0) break;
                } while (ratio < 1e-4);
            }

            Array.Copy(x, xall, npar);
            if (result != null)
            {
                result.bestnorm = fnorm * fnorm;
                result.nfunc = m;
                result.npar = npar;
                result.nfree = npar;
                result.npegged = 0;
                result.niter = iter;
                if (result.xerror == null || result.xerror.Length < npar) result.xerror = new double[npar];
                double[] err = Errors(Jacobian(eval, x, r, m, npar), npar, config.covtol);
                Array.Copy(err, result.xerror, npar);
                result.nfev = nfev;
            }
            return status;
        }

        const double Eps = 2.2204460492503131e-16;

        static double ScaledNorm(double[] diag, double[] v)
        {
            double s = 0;
            for (int j = 0; j < v.Length; j++) s += diag[j] * v[j] * diag[j] * v[j];
            return Math.Sqrt(s);
        }

        // Step p with |diag * p| about delta (Gauss-Newton when that fits inside): the damping par of
        // min |J p + r|^2 + par |diag * p|^2 is found by More's Newton iteration; QR of the stacked
        // scaled matrix [J / diag; sqrt(par) I] instead of the normal equations
        static double[] LmStep(Matrix<double> J, double[] r, double[] diag, double delta, ref double par)
        {
            int m = J.RowCount, n = J.ColumnCount;
            Matrix<double> Js = Matrix<double>.Build.Dense(m, n, (i, j) => J[i, j] / diag[j]);
            Vector<double> b = Vector<double>.Build.Dense(m + n, i => i < m ? -r[i] : 0.0);
            Matrix<double> R = null;
            Func<double, Vector<double>> solve = lam =>
            {
                var qr = Js.Stack(Matrix<double>.Build.DenseIdentity(n) * Math.Sqrt(lam)).QR();
                R = qr.R.SubMatrix(0, n, 0, n);
                return qr.Solve(b);
            };
            // |R^-T z / |z||^2 = -d|z|/dpar / |z|
            Func<Vector<double>, double, double> deriv = (z, zn) =>
            {
                double[] w = new double[n];
                for (int i = 0; i < n; i++)
                {
                    double s = z[i] / zn;
                    for (int k = 0; k < i; k++) s -= R[k, i] * w[k];
                    w[i] = s / R[i, i];
                }
                return SumSq(w);
            };

            Vector<double> zz = solve(0);
            double dn = zz.L2Norm(), fp = dn - delta, parl = 0;
            bool regular = !double.IsNaN(dn) && !double.IsInfinity(dn);
            if (regular && fp <= 0.1 * delta) par = 0;
            else
            {
                if (regular) parl = fp / delta / deriv(zz, dn);
                double gn = (Js.TransposeThisAndMultiply(b.SubVector(0, m))).L2Norm();
                double paru = gn / delta;
                if (paru == 0) paru = double.Epsilon / Math.Min(delta, 0.1);
                par = Math.Min(Math.Max(par, parl), paru);
                if (par == 0 && regular) par = gn / dn;
                double fpold = double.NaN;
                for (int it = 1; ; it++)
                {
                    if (par == 0) par = Math.Max(double.Epsilon, 0.001 * paru);
                    zz = solve(par);
                    dn = zz.L2Norm();
                    fp = dn - delta;
                    if (Math.Abs(fp) <= 0.1 * delta || (parl == 0 && fp <= fpold && fpold < 0) || it == 10) break;
                    double parc = fp / delta / deriv(zz, dn);
                    if (fp > 0) parl = Math.Max(parl, par);
                    if (fp < 0) paru = Math.Min(paru, par);
                    par = Math.Max(parl, par + parc);
                    fpold = fp;
                }
            }
            double[] p = new double[n];
            for (int j = 0; j < n; j++) p[j] = zz[j] / diag[j];
            return p;
        }

        static double SumSq(double[] v)
        {
            double s = 0;
            foreach (double a in v) s += a * a;
            return s;
        }

        // forward differences, step sqrt(machine eps)*|x| as MPFit does by default
        static Matrix<double> Jacobian(Func<double[], double[], bool> eval, double[] x, double[] r, int m, int npar)
        {
            Matrix<double> J = Matrix<double>.Build.Dense(m, npar);
            double[] xp = (double[])x.Clone(), rp = new double[m];
            double eps = Math.Sqrt(2.2204460492503131e-16);
            for (int j = 0; j < npar; j++)
            {
                double h = eps * Math.Abs(x[j]);
                if (h == 0) h = eps;
                xp[j] = x[j] + h;
                if (!eval(xp, rp)) return null;
                for (int i = 0; i < m; i++) J[i, j] = (rp[i] - r[i]) / h;
                xp[j] = x[j];
            }
            return J;
        }

        // sqrt(diag((J'J)^-1)); parameters whose scaled Cholesky pivot falls to covtol or below are
        // dependent and get 0, the rest are inverted on their own
        static double[] Errors(Matrix<double> J, int npar, double covtol)
        {
            double[] err = new double[npar];
            if (J == null) return err;
            Matrix<double> A = J.TransposeThisAndMultiply(J);
            var keep = new List<int>();
            for (int j = 0; j < npar; j++)
            {
                if (!(A[j, j] > 0)) continue;
                var idx = new List<int>(keep) { j };
                // pivot of j among the kept ones, columns scaled to unit norm
                double piv;
                try { piv = Sub(A, idx).Cholesky().Factor[idx.Count - 1, idx.Count - 1] / Math.Sqrt(A[j, j]); }
                catch (ArgumentException) { continue; }
                if (piv > covtol && !double.IsNaN(piv)) keep.Add(j);
            }
            if (keep.Count == 0) return err;
            Matrix<double> C = Sub(A, keep).Inverse();
            for (int k = 0; k < keep.Count; k++) err[keep[k]] = Math.Sqrt(Math.Max(C[k, k], 0));
            return err;
        }

        static Matrix<double> Sub(Matrix<double> A, List<int> idx)
        {
            return Matrix<double>.Build.Dense(idx.Count, idx.Count, (a, b) => A[idx[a], idx[b]]);
        }
    }
}
