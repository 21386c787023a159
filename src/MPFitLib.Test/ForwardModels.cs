/*
 * Supplies residual callbacks for MPFit least-squares fits. Each method casts vars to
 * CustomUserVariable, evaluates its model at every X[i] from the parameter vector p, and writes
 * the error-weighted residual (Y[i] - model) / Ey[i] into dy. The loop runs over dy.Length, so X,
 * Y and Ey must hold at least that many points. TestMPFit builds the CustomUserVariable, hands one
 * of these methods to MPFit.Solve and reports the fit.
 */
using System;
using System.Collections.Generic;

namespace MPFitLib.Test
{
    /// <summary>
    /// Carries the data set and the fixed constants to the models through the solver's vars
    /// argument; Er and a3 are read only by the two capacitor models.
    /// </summary>
    public class CustomUserVariable
    {
        public double[] X;
        public double[] Y;
        public double[] Ey;
        public double  Er;
        public double a3;
    }

    public static class ForwardModels
    {
        /// <summary>
        /// Simple linear function y = m * x + b
        /// </summary>
        public static int LinFunc(double[] p, double[] dy, IList<double>[] dvec, object vars)
        {
            int i;
            CustomUserVariable v = (CustomUserVariable)vars;
            double[] X  = v.X;
            double[] Y  = v.Y;
            double[] Ey = v.Ey;

            for (i = 0; i < dy.Length; i++)
            {
                double Yi = (p[0] + p[1] * X[i]);
                // With p = {1, 2}, X[i] = 3, Y[i] = 8 and Ey[i] = 0.5 the model gives 7 and the
                // residual is (8 - 7) / 0.5 = 2.
                dy[i] = (Y[i] - Yi) / Ey[i];
            }
            return 0;
        }
        public static int QuadFunc(double[] p, double[] dy, IList<double>[] dvec, object vars)
        {
            int i;
            CustomUserVariable v = (CustomUserVariable)vars;
            double[] X  = v.X;
            double[] Y  = v.Y;
            double[] Ey = v.Ey;

            for (i = 0; i < dy.Length; i++)
            {
                dy[i] = (Y[i] - p[0] - p[1] * X[i] - p[2] * X[i] * X[i]) / Ey[i];
            }
            return 0;
        }

        public static int GaussFunc(double[] p, double[] dy, IList<double>[] dvec, object vars)
        {
            int i;
            CustomUserVariable v = (CustomUserVariable)vars;
            double[] X = v.X;
            double[] Y = v.Y;
            double[] Ey = v.Ey;     
            double x, p3;
            // Squaring the width once outside the loop makes the sign of p[3] irrelevant; p[3] = 0
            // divides by zero in the exponent.
            p3 = p[3] * p[3];
            for (i = 0; i < dy.Length; i++)
            {
                x = X[i] - p[2];
                dy[i] = (Y[i] - p[1] * Math.Exp(-0.5 * x * x / p3) - p[0]) / Ey[i];      
            }
            return 0;
        }

        public static int PedaFunc(double[] p, double[] dy, IList<double>[] dvec, object vars)
        {
            int i;
            CustomUserVariable v = (CustomUserVariable)vars;
            double[] x = v.X;
            double[] y = v.Y;
            double[] e = v.Ey;

            for (i = 0; i < dy.Length; i++)
            {
                // Math.Sqrt(x * x) is |x|, so the p[3] term is a V-shaped slope; at x = 0 the peak
                // term equals 2 * p[1] / (pi * p[2]).
                double Yi = p[0] + 2.0 * p[1] / Math.PI * p[2] / (4.0 * x[i] * x[i] + p[2] * p[2]) - p[3] * Math.Sqrt(x[i] * x[i]);

                dy[i] = (y[i] - Yi)/e[i];
            }

            return 0;
        }



        public static int KondensatorFunc(double[] p, double[] dy, IList<double>[] dvec, object vars)
        {
            int i;
            CustomUserVariable v = (CustomUserVariable)vars;
            double[] x = v.X;
            double[] y = v.Y;
            double[] e = v.Ey;

            double eps = 8.85e-12;

            double Er = v.Er;
            // c0 and a3 come from the parameter file and stay fixed; only p[0] and p[1] are
            // fitted.
            double c0 = eps * (Er - 1);

           double a3 = v.a3;

            for (i = 0; i < dy.Length; i++)
            {

                // x[i] / p[0] is both inside tanh and the divisor, so x[i] = 0 gives 0/0 and a NaN
                // residual, and a3 = 0 divides by zero.
                double Yi = (eps + ((c0 / a3) * (Math.Tanh(a3 * x[i] / p[0])) / (x[i] / p[0]))) * p[1] / p[0];

                dy[i] = (y[i] - Yi) / e[i];

            }

            return 0;

        }

        public static int KondensatorFunc_offset(double[] p, double[] dy, IList<double>[] dvec, object vars)
        {
            int i;
            CustomUserVariable v = (CustomUserVariable)vars;
            double[] x = v.X;
            double[] y = v.Y;
            double[] e = v.Ey;

            double eps = 8.85e-12;

             double Er = v.Er;
            double c0 = eps * (Er - 1);

             double a3 = v.a3;

            for (i = 0; i < dy.Length; i++)
            {

                // Same model as KondensatorFunc with x shifted by the third fitted parameter p[2],
                // so the 0/0 point moves to x[i] = -p[2].
                double Yi = (eps + ((c0 / a3) * (Math.Tanh(a3 * (x[i]+p[2] )/ p[0])) / ((x[i]+p[2])/ p[0]))) * p[1] / p[0];


                dy[i] = (y[i] - Yi) / e[i];

            }

            return 0;

        }


    }
}
